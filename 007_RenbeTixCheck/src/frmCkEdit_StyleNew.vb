Public Class frmCkEdit_StyleNew
    Inherits System.Windows.Forms.Form

    Dim mb_PopFlag As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs once per showing. Closing pops the form stack unless OK has opened the layout editor
    ''' first.
    ''' </summary>
    Private Sub frmStyleNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Purpose: To initialize controls with values from the properties

        Dim i As Integer
        Dim als As New ArrayList
        Dim CkListItem As cListItem

        ' Set flag to indicate pop-on-close
        mb_PopFlag = True

        als = RenbeTix.Support.cGenB.StyleNames(fo_Program.Connection, False)

        cbo.Items.Clear()
        cbo.DisplayMember = "Display"

        For Each CkListItem In als
            ' Flagged styles are offered only when the MultipleCheck feature is enabled.
            If Not CkListItem.Flag Or fo_Program.Feature(RenbeTix.Support.cEnumB.ProgramFeature.MultipleCheck) Then
                cbo.Items.Add(CkListItem)
            End If
        Next

        If cbo.Items.Count > 0 Then
            For i = 0 To cbo.Items.Count - 1
                If CType(cbo.Items(i), cListItem).Id = fi_IdSelected Then
                    cbo.SelectedIndex = i
                    Exit For
                End If
            Next

            ' If the previously selected id is no longer listed, fall back to the first style and
            ' reset the remembered id to 0.
            If cbo.SelectedIndex = -1 Then
                cbo.SelectedIndex = 0
                fi_IdSelected = 0
            End If

            btnOK.Enabled = True
        Else
            ' With no styles listed, OK stays disabled. This keeps SelectedItem non-null in
            ' btnOK_Click.
            btnOK.Enabled = False
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim CkBlock As cCkBlock
        Dim CkElement As cCkElement
        Dim CkStyle As cCkStyle
        Dim fr_Form As frmCkEdit_BlockLayout
        Dim li_IdCkStyle As Integer

        If rdoExisting.Checked Then
            li_IdCkStyle = CType(cbo.SelectedItem, cListItem).Id

            ' Get the style that it is to be based upon
            CkStyle = New cCkStyle(fo_Program.Connection, li_IdCkStyle)

            ' Clear the Id
            CkStyle.Id = 0
            ' Change the recordtype
            CkStyle.RecordType = RenbeTix.Support.cEnum.RecordType.Add
            ' Clear the style title
            CkStyle.Title = ""
            ' Clear the Id of the block and element records
            For Each CkBlock In CkStyle.BlockAL
                ' Zero every id and parent link so no record in the copy still refers to the
                ' source style.
                CkBlock.Id = 0
                CkBlock.IdCkStyle = 0
                For Each CkElement In CkBlock.ElementAL
                    CkElement.Id = 0
                    CkElement.IdCkBlock = 0
                Next
            Next
        Else
            CkStyle = New cCkStyle()
        End If


        ' Create the BlockLayout form
        fr_Form = New frmCkEdit_BlockLayout(CkStyle)

        ' Show it
        fr_Form.Show()

        ' Clear the flag so that it won't be popped off the stack
        mb_PopFlag = False

        ' Close raises Closing, which reads mb_PopFlag, so the flag must be cleared before this
        ' call.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs for OK, Cancel and the window's close box alike.
    ''' </summary>
    Private Sub frmStyleNew_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mb_PopFlag Then
            ' Pop it off the stack if we got this far
            fo_Core.FormStack.Pop()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub rdoExisting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoExisting.CheckedChanged
        lblExisting.Enabled = rdoExisting.Checked
        cbo.Enabled = rdoExisting.Checked
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default help processing, so the topic opens once.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        RenbeTix.Support.cGenB.ShowHelpTopic(fo_Core.fPrimary, "CkStyleNew")
    End Sub
End Class
