' Status values exchanged as XML names; Unknown is zero, the value of an unset field.
Namespace VELRIVIK
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.vendor.example/")> _
Public Enum Status
    Unknown
    Active
    Suspended
    Registered
    Unregistered
    ReadyForEdit
    WorkInProgress
    OnHold
    Complete
    Processed
    Fresh
    Stale
End Enum
End Namespace
