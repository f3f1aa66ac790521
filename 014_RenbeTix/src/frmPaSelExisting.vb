' Offers choices for one existing Form 1099 payroll record: modify, void and modify, void, delete,
' or add a new one. The constructor loads the record through clsPa from the list item's IdAux and
' shows its name and pay date. Load then hides the void choices when the record has no ModifyText.
' Modify, void-and-modify and add each give the shared list item a status, pass it alone in a list
' with the record's pay, begin and end dates to frmPaMod, and close this form. Closing pops
' go_FormStack unless one of those hand-offs set mb_MoveForward first.
#Region "Imports..."
Option Strict Off
Option Explicit On

Imports RenbeTix.Support
#End Region

Public Class frmPaSelExisting
  Inherits System.Windows.Forms.Form

#Region "Constructor/Destructor..."
  Friend Sub New(ByVal ao_Item As cListItem)
    MyBase.New()
    InitializeComponent()
    mo_Item = ao_Item
    mo_Pa = New clsPa(mo_Item.IdAux, True)
    ' Display name.
    Me.txtName.Text = clsRc.GetName(mo_Pa.IdRc, go_Company.NameFormat)
    ' Display date.
    Me.txtDate.Text = Format(mo_Pa.PayDate, go_Company.DateFormat)
  End Sub
#End Region

#Region "Form Properties..."
  ''' <summary>
  ''' Only the three hand-offs to frmPaMod set this flag. While it is False, closing by any route
  ''' (Close, Delete, Void) pops go_FormStack.
  ''' </summary>
  Private mb_MoveForward As Boolean = False
  Private mo_Item As cListItem
  Private mo_Pa As clsPa
#End Region

#Region "Methods. . ."
  Private Sub frmPaSelExisting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim ls_Verbiage As String

    ls_Verbiage = Me.mo_Pa.ModifyText
    ' Non-empty text is appended to the label with two line breaks. An empty value takes the other
    ' branch, which removes the void choices.
    If ls_Verbiage <> "" Then
      Me.lblVerbiage.Text &= ls_Verbiage & Chr(13) & Chr(10) & Chr(13) & Chr(10)
    Else
      ' Hide void controls.
      Me.lblVoid.Visible = False
      Me.lblVoidArrow.Visible = False
      Me.btnVoid.Visible = False
      Me.lblVoidAndModify.Visible = False
      Me.lblVoidAndModifyArrow.Visible = False
      Me.btnVoidAndModify.Visible = False
      ' Move add controls up.
      Me.lblAdd.Location = lblVoid.Location
      Me.lblAddArrow.Location = lblVoidArrow.Location
      Me.btnAdd.Location = btnVoid.Location
      ' Size form.
      Me.Height = 320
    End If
  End Sub

  Private Sub frmPySelExisting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    If Not mb_MoveForward Then
      ' Remove the stack entry.
      go_FormStack.Pop()
    End If
  End Sub

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
      Handles MyBase.HelpRequested
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    cGenB.ShowHelpTopic(fMain, "PaSelExisting")
  End Sub

  Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
    Dim lo_List As ArrayList
    Dim lfrm_Tmp As frmPaMod

    lo_List = New ArrayList
    ' Set status.
    mo_Item.Status = cEnum.Status.Update
    lo_List.Add(mo_Item)
    lfrm_Tmp = New frmPaMod(lo_List, mo_Pa.PayDate, mo_Pa.BeginDate, mo_Pa.EndDate)
    lfrm_Tmp.Show()
    lfrm_Tmp.Fill()
    ' Set before Close so the Closing handler leaves the go_FormStack entry in place.
    mb_MoveForward = True
    Me.Close()
  End Sub

  Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
    If MessageBox.Show("Are you sure you want to delete this Form 1099 payroll record?", _
      "Delete Record", _
      MessageBoxButtons.YesNo, _
      MessageBoxIcon.Question) = DialogResult.Yes Then
      ' Delete record.
      Me.mo_Pa.Delete()
      ' Close the form.
      Me.Close()
    End If
  End Sub

  Private Sub btnVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoid.Click
    If MessageBox.Show("Are you sure you want to void this Form 1099 payroll record?", _
      "Void Record", _
      MessageBoxButtons.YesNo, _
      MessageBoxIcon.Question) = DialogResult.Yes Then
      ' Void payroll.
      Me.mo_Pa.VoidOnly()
      ' Close the form.
      Me.Close()
    End If
  End Sub

  Private Sub btnVoidAndModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoidAndModify.Click
    Dim lo_List As ArrayList
    Dim lfrm_Tmp As frmPaMod

    lo_List = New ArrayList
    ' Set status.
    mo_Item.Status = cEnum.Status.VoidAndUpdate
    lo_List.Add(mo_Item)
    lfrm_Tmp = New frmPaMod(lo_List, mo_Pa.PayDate, mo_Pa.BeginDate, mo_Pa.EndDate)
    lfrm_Tmp.Show()
    lfrm_Tmp.Fill()
    mb_MoveForward = True
    Me.Close()
  End Sub

  Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
    Dim lo_List As ArrayList
    Dim lfrm_Tmp As frmPaMod

    lo_List = New ArrayList
    ' Set status.
    mo_Item.IdAux = 0
    mo_Item.Status = cEnum.Status.Add
    lo_List.Add(mo_Item)
    lfrm_Tmp = New frmPaMod(lo_List, mo_Pa.PayDate, mo_Pa.BeginDate, mo_Pa.EndDate)
    lfrm_Tmp.Show()
    ' The modify paths call Fill after Show, but the add path calls FirstTry instead.
    lfrm_Tmp.FirstTry()
    mb_MoveForward = True
    Me.Close()
  End Sub
#End Region
End Class
