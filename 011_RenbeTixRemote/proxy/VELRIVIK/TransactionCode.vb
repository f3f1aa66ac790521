' Transaction codes carried in XML by member name.
Namespace VELRIVIK
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.vendor.example/")> _
Public Enum TransactionCode
    ''' <summary>
    ''' Implicit numbering puts each plain code at an even value with its Prenote next, e.g.
    ''' SavingsDeposit 2, SavingsDepositPrenote 3.
    ''' </summary>
    CheckingDeposit
    CheckingDepositPrenote
    SavingsDeposit
    SavingsDepositPrenote
    GeneralLedgerDeposit
    GeneralLedgerDepositPrenote
    CheckingPayment
    CheckingPaymentPrenote
    SavingsPayment
    SavingsPaymentPrenote
    GeneralLedgerPayment
    GeneralLedgerPaymentPrenote
End Enum
End Namespace
