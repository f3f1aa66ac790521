' Actions a log entry can record, grouped by name prefix; XmlSerializer writes the member name, so
' renaming one changes what goes over the wire.
Namespace VELRIVIK
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.vendor.example/")> _
Public Enum LogAction
    User_SignIn
    User_Add
    User_Modify
    User_Delete
    User_ResetPassword
    User_ChangePassword
    User_Suspend
    User_Activate
    ''' <summary>
    ''' Implicit values run on in order, so PySet_Add is 8.
    ''' </summary>
    PySet_Add
    PySet_PullForEdit
    PySet_PostHold
    PySet_PostComplete
    PySet_Process
    PySet_Delete
    EmSet_PullForEdit
    EmSet_PostHold
    EmSet_PostComplete
    EmSet_Process
    EmSet_Delete
    Rate_Add
    Rate_Modify
    Rate_Delete
    Setting_Modify
    Bill_Emailed
    Payment_Processed
    Payment_Invoice_Sent
End Enum
End Namespace
