#Region " Imports "
Option Strict On
Option Explicit On
Imports Microsoft.VisualBasic
Imports RenbeTix.Support
#End Region

''' <summary>
''' Form for selecting a state.
''' </summary>
Public Class frmStateSel

#Region " Declarations & Constructore"
    ''' <summary>
    ''' This stays Nothing until a button or a double-click sets it. Closing from the title bar
    ''' leaves it Nothing, so GetState then returns "CANCEL".
    ''' </summary>
    Private ms_Results As String

    ''' <summary>
    ''' Create a State selection form
    ''' </summary>
    ''' <param name="ao_Location"></param>
    Public Sub New(ByVal ao_Location As Point)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This position is kept because the designer sets StartPosition to Manual.
        Location = ao_Location

    End Sub
#End Region

#Region " Properties "

    ''' <summary>
    ''' Query a state
    ''' </summary>
    ''' <param name="ae_Include">Type of State code to include</param>
    ''' <returns>A two character State code</returns>
    Friend Function GetState(ByVal ae_Include As cEnumB.StateSet) As String
        Dim ls_States() As String
        Dim li_Lp As Integer

        ' Fill list with states
        ls_States = cGenB.StateNames(ae_Include)
        ' The loop starts at 1, so element 0 of the returned array is never added.
        For li_Lp = 1 To ls_States.GetUpperBound(0)
            lst.Items.Add(ls_States(li_Lp))
        Next
        ' If the array has no elements past index 0, the list is empty and this line throws. The
        ' list is Sorted, so index 0 is the alphabetically first entry, not necessarily
        ' ls_States(1).
        lst.SelectedIndex = 0

        ShowDialog()

        ' Escape also reaches btnCancel_Click, because the designer sets CancelButton to
        ' btnCancel.
        If ms_Results = "OK" Then
            GetState = lst.Text
        Else
            ' Callers must compare the result against this exact string to detect cancellation.
            GetState = "CANCEL"
        End If

    End Function
#End Region

#Region " Events "
    ''' <summary>
    ''' A double-click on the list counts as OK and accepts the item under the selection.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, lst.DoubleClick
        ms_Results = "OK"
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ms_Results = "CANCEL"
        Me.Close()

    End Sub
#End Region

End Class
