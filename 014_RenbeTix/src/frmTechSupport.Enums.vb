Partial Public Class frmTechSupport

    ''' <summary>
    ''' A direct deposit's place in the employee's list (ListPosition, the 0-based list index
    ''' frmEmMod saves).
    ''' </summary>
    Private Enum DdPosition
        Third = 2
    End Enum

End Class
