''' <summary>
''' aCoCustom.EmRc values: the kind of record a custom field belongs to, as cEnumB.EmRc.
''' </summary>
Public Enum CompanyColumns
    Em = RenbeTix.Support.cEnumB.EmRc.Employee
    Rc = RenbeTix.Support.cEnumB.EmRc.Recipient
End Enum
