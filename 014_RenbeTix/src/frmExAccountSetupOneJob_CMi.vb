' A dialog for choosing which department, job code, job class or job category one export item is
' tied to, and for editing that item's account text. Load reads the saved choice from the settings
' store of the clsEx given to the constructor. It fills the combo from aDp, aJ1, aJ2 or aJ3, and
' builds a clsExAccount whose id slot for the current modifier holds that choice. OK writes the
' selected id back under the same settings key, copies it into that slot, sets the account from
' the text box and saves. The key depends on three things Load and OK both read: the controller's
' category (Pa for AP_UserDef, Py for any other), the item family (rounding, NetPay or per-item)
' and the modifier.
Imports RenbeTix.Support.cEnumB
Imports System.Data.OleDb

Public Class frmExAccountSetupOneJob_CMi

#Region " Windows Form Designer generated code "

  ''' <summary>
  ''' Keeps the controller, modifier and clsEx for Load and OK. The form is placed 40 pixels right
  ''' of and 20 pixels below the given point, so a point of (100, 200) gives Left 140 and Top 220.
  ''' </summary>
  Friend Sub New(ByVal au_GLController As clsRpPD_GLDept.GLController, ByVal ao_Location As Point, _
                 ByVal ae_Modifier As ExModifier, ByVal ao_Ex As clsEx)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    mu_GLController = au_GLController
    me_Modifier = ae_Modifier

    Me.Top = ao_Location.Y + 20
    Me.Left = ao_Location.X + 40

    ' Load reads mo_Ex.Identifier and its settings before anything else, so a Nothing here raises
    ' a NullReferenceException when the form loads.
    mo_Ex = ao_Ex

  End Sub

#End Region

  ''' <summary>
  ''' Supplies the category, item family, item id and labels. Load and OK both branch on its
  ''' Category and ItemFamily, and they must see the same values for the key written to match the
  ''' key read.
  ''' </summary>
  Private mu_GLController As clsRpPD_GLDept.GLController
  ''' <summary>
  ''' Created in Load from the values the fill routine leaves behind, then updated and saved by OK.
  ''' </summary>
  Private mo_ExAccount As clsExAccount
  ''' <summary>
  ''' Picks the list table (aDp, aJ1, aJ2, aJ3), the key prefix (Dp, J1, J2, J3) and which of the
  ''' four id arguments and properties of clsExAccount carries the chosen id.
  ''' </summary>
  Private me_Modifier As ExModifier
  ''' <summary>
  ''' Holds the stored id once a fill routine has run, and is replaced by the combo selection when
  ''' OK is pressed.
  ''' </summary>
  Private mi_IdJob As Integer
  ''' <summary>
  ''' Display text of the combo item whose Id matched the stored id. It stays empty when no item
  ''' matches.
  ''' </summary>
  Private ms_JobTitle As String = ""
  Private mo_Ex As clsEx
  ''' <summary>
  ''' Key suffix in the form "&lt;family as integer&gt;:&lt;item id&gt;". Only FillOtherPayJobs sets
  ''' it, so only the per-item keys use it.
  ''' </summary>
  Private ms_ExpandValue As String

#Region "Load Form"

  ''' <summary>
  ''' Order matters here: the fill routine must run before the clsExAccount is built, because it
  ''' sets mi_IdJob and ms_JobTitle, which the constructor receives.
  ''' </summary>
  Private Sub frmExAccountOneJob_CMi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Dim ls_ModType As String

    ' ShowHelp uses the same identifier test to choose its help topic.
    If mo_Ex.Identifier = ExIdentifier.C_StoreBooks_GL Then
      Me.Text = "C-Store Books GL Export Account Setup"
    Else
      Me.Text = "Universal Export Account Setup"
    End If

    lblType.Text = mu_GLController.ItemType
    lblTitle.Text = mu_GLController.ItemTitle

    ' The two rounding families share the adjustment keys, and those keys carry no item id. One choice
    ' therefore covers every item of both families within a category.
    If mu_GLController.ItemFamily = Support.cEnum.ExFamily.RoundingCredit OrElse mu_GLController.ItemFamily = Support.cEnum.ExFamily.RoundingDebit Then
      FillAdjJobs()

    ElseIf mu_GLController.ItemFamily = Support.cEnum.ExFamily.NetPay Then
      ' NetPay has its own fixed keys, also without an item id, so one choice covers every NetPay
      ' item in a category.
      FillNetPayJobs()

    Else
      ' Every other family gets a key that carries the family and the item id, so each item keeps
      ' its own choice. This call also sets ms_ExpandValue, which btnOK_Click needs.
      FillOtherPayJobs()

    End If

    ' The two Select blocks differ only in category: AP_UserDef is passed through, and every other
    ' category is passed as Payroll. The stored id fills the slot for the modifier and the other
    ' three get 1, so ByJobClass with stored id 7 ends the call with 1, 1, 7, 1.
    If mu_GLController.Category = ExCategory.AP_UserDef Then

      Select Case me_Modifier
        Case ExModifier.ByDepartment
          mo_ExAccount = New clsExAccount(mo_Ex.Identifier, ExCategory.AP_UserDef, mu_GLController.ItemFamily, _
                                      mu_GLController.IdItem, ms_JobTitle, mi_IdJob, 1, 1, 1)

        Case ExModifier.ByJob
          mo_ExAccount = New clsExAccount(mo_Ex.Identifier, ExCategory.AP_UserDef, mu_GLController.ItemFamily, _
                                      mu_GLController.IdItem, ms_JobTitle, 1, mi_IdJob, 1, 1)

        Case ExModifier.ByJobClass
          mo_ExAccount = New clsExAccount(mo_Ex.Identifier, ExCategory.AP_UserDef, mu_GLController.ItemFamily, _
                                      mu_GLController.IdItem, ms_JobTitle, 1, 1, mi_IdJob, 1)

        Case ExModifier.ByJobCategory
          mo_ExAccount = New clsExAccount(mo_Ex.Identifier, ExCategory.AP_UserDef, mu_GLController.ItemFamily, _
                                      mu_GLController.IdItem, ms_JobTitle, 1, 1, 1, mi_IdJob)

      End Select

    Else
      Select Case me_Modifier
        Case ExModifier.ByDepartment
          mo_ExAccount = New clsExAccount(mo_Ex.Identifier, ExCategory.Payroll, mu_GLController.ItemFamily, _
                                      mu_GLController.IdItem, ms_JobTitle, mi_IdJob, 1, 1, 1)

        Case ExModifier.ByJob
          mo_ExAccount = New clsExAccount(mo_Ex.Identifier, ExCategory.Payroll, mu_GLController.ItemFamily, _
                                      mu_GLController.IdItem, ms_JobTitle, 1, mi_IdJob, 1, 1)

        Case ExModifier.ByJobClass
          mo_ExAccount = New clsExAccount(mo_Ex.Identifier, ExCategory.Payroll, mu_GLController.ItemFamily, _
                                      mu_GLController.IdItem, ms_JobTitle, 1, 1, mi_IdJob, 1)

        Case ExModifier.ByJobCategory
          mo_ExAccount = New clsExAccount(mo_Ex.Identifier, ExCategory.Payroll, mu_GLController.ItemFamily, _
                                      mu_GLController.IdItem, ms_JobTitle, 1, 1, 1, mi_IdJob)

      End Select
    End If
    ' The text box starts from the account the clsExAccount holds for these arguments, and OK
    ' copies the edited text back.
    txtAccount.Text = mo_ExAccount.Account

    ' Appends the modifier to the caption set above, giving for example "Universal Export Account
    ' Setup by Job Class". A modifier outside the four leaves ls_ModType as Nothing, which &=
    ' treats as an empty string.
    Select Case me_Modifier
      Case ExModifier.ByDepartment : ls_ModType = " by Department"
      Case ExModifier.ByJob : ls_ModType = " by Job Code"
      Case ExModifier.ByJobClass : ls_ModType = " by Job Class"
      Case ExModifier.ByJobCategory : ls_ModType = " by Job Category"
    End Select
    Me.Text &= ls_ModType

  End Sub

#End Region

#Region "Form Buttons / Process"

  ''' <summary>
  ''' Persists the choice in two places: the mo_Ex settings, under the key the fill routine read at
  ''' Load, and the clsExAccount id property for the modifier. The family tests follow the same
  ''' order as Load.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' SelectedItem must be a cListItem. With an empty list it is Nothing, and the id read at Load
    ' is kept.
    If cboUseJob.SelectedItem IsNot Nothing Then mi_IdJob = CType(cboUseJob.SelectedItem, cListItem).Id

    ' Keys ending in Pa are used for AP_UserDef and keys ending in Py for every other category, as
    ' the fill routines read them.
    If mu_GLController.Category = ExCategory.AP_UserDef Then
      ' The per-item keys apply to every family other than the two rounding families and NetPay, as in Load.
      If mu_GLController.ItemFamily <> Support.cEnum.ExFamily.RoundingCredit AndAlso mu_GLController.ItemFamily <> Support.cEnum.ExFamily.RoundingDebit AndAlso mu_GLController.ItemFamily <> Support.cEnum.ExFamily.NetPay Then

        Select Case me_Modifier
          Case ExModifier.ByDepartment
            ' A per-item key: with ms_ExpandValue "3:17" this writes "DpAcctPa:3:17", which
            ' FillOtherPayJobs reads back the next time the form opens for that item.
            mo_Ex.SaveSetting("DpAcctPa:" & ms_ExpandValue, CStr(mi_IdJob))
            mo_ExAccount.IdDp = mi_IdJob

          Case ExModifier.ByJob
            mo_Ex.SaveSetting("J1AcctPa:" & ms_ExpandValue, CStr(mi_IdJob))
            mo_ExAccount.IdJ1 = mi_IdJob

          Case ExModifier.ByJobClass
            mo_Ex.SaveSetting("J2AcctPa:" & ms_ExpandValue, CStr(mi_IdJob))
            mo_ExAccount.IdJ2 = mi_IdJob

          Case ExModifier.ByJobCategory
            mo_Ex.SaveSetting("J3AcctPa:" & ms_ExpandValue, CStr(mi_IdJob))
            mo_ExAccount.IdJ3 = mi_IdJob

        End Select

      ElseIf mu_GLController.ItemFamily = Support.cEnum.ExFamily.RoundingCredit OrElse mu_GLController.ItemFamily = Support.cEnum.ExFamily.RoundingDebit Then
        ' These fixed Adjust keys are the same names FillAdjJobs reads.
        Select Case me_Modifier
          Case ExModifier.ByDepartment
            mo_Ex.SaveSetting("Dp Adjust PaAcct", CStr(mi_IdJob))
            mo_ExAccount.IdDp = mi_IdJob

          Case ExModifier.ByJob
            mo_Ex.SaveSetting("J1 Adjust PaAcct", CStr(mi_IdJob))
            mo_ExAccount.IdJ1 = mi_IdJob

          Case ExModifier.ByJobClass
            mo_Ex.SaveSetting("J2 Adjust PaAcct", CStr(mi_IdJob))
            mo_ExAccount.IdJ2 = mi_IdJob

          Case ExModifier.ByJobCategory
            mo_Ex.SaveSetting("J3 Adjust PaAcct", CStr(mi_IdJob))
            mo_ExAccount.IdJ3 = mi_IdJob

        End Select
      End If

      ' This is a separate If, not an ElseIf. The per-item branch above already excludes
      ' NetPay, so the two never both run.
      If mu_GLController.ItemFamily = Support.cEnum.ExFamily.NetPay Then

        ' FillNetPayJobs reads these same fixed NetPay names.
        Select Case me_Modifier
          Case ExModifier.ByDepartment
            mo_Ex.SaveSetting("Dp NetPay PaAcct", CStr(mi_IdJob))
            mo_ExAccount.IdDp = mi_IdJob

          Case ExModifier.ByJob
            mo_Ex.SaveSetting("J1 NetPay PaAcct", CStr(mi_IdJob))
            mo_ExAccount.IdJ1 = mi_IdJob

          Case ExModifier.ByJobClass
            mo_Ex.SaveSetting("J2 NetPay PaAcct", CStr(mi_IdJob))
            mo_ExAccount.IdJ2 = mi_IdJob

          Case ExModifier.ByJobCategory
            mo_Ex.SaveSetting("J3 NetPay PaAcct", CStr(mi_IdJob))
            mo_ExAccount.IdJ3 = mi_IdJob

        End Select
      End If
    Else
      ' The same three-way split as the AP_UserDef branch, with Py in place of Pa, for the
      ' categories Load passed to clsExAccount as Payroll.
      If mu_GLController.ItemFamily <> Support.cEnum.ExFamily.RoundingCredit AndAlso mu_GLController.ItemFamily <> Support.cEnum.ExFamily.RoundingDebit AndAlso mu_GLController.ItemFamily <> Support.cEnum.ExFamily.NetPay Then

        Select Case me_Modifier
          Case ExModifier.ByDepartment
            mo_Ex.SaveSetting("DpAcctPy:" & ms_ExpandValue, CStr(mi_IdJob))
            mo_ExAccount.IdDp = mi_IdJob

          Case ExModifier.ByJob
            mo_Ex.SaveSetting("J1AcctPy:" & ms_ExpandValue, CStr(mi_IdJob))
            mo_ExAccount.IdJ1 = mi_IdJob

          Case ExModifier.ByJobClass
            mo_Ex.SaveSetting("J2AcctPy:" & ms_ExpandValue, CStr(mi_IdJob))
            mo_ExAccount.IdJ2 = mi_IdJob

          Case ExModifier.ByJobCategory
            mo_Ex.SaveSetting("J3AcctPy:" & ms_ExpandValue, CStr(mi_IdJob))
            mo_ExAccount.IdJ3 = mi_IdJob

        End Select

      ElseIf mu_GLController.ItemFamily = Support.cEnum.ExFamily.RoundingCredit OrElse mu_GLController.ItemFamily = Support.cEnum.ExFamily.RoundingDebit Then

        Select Case me_Modifier
          Case ExModifier.ByDepartment
            mo_Ex.SaveSetting("Dp Adjust PyAcct", CStr(mi_IdJob))
            mo_ExAccount.IdDp = mi_IdJob

          Case ExModifier.ByJob
            mo_Ex.SaveSetting("J1 Adjust PyAcct", CStr(mi_IdJob))
            mo_ExAccount.IdJ1 = mi_IdJob

          Case ExModifier.ByJobClass
            mo_Ex.SaveSetting("J2 Adjust PyAcct", CStr(mi_IdJob))
            mo_ExAccount.IdJ2 = mi_IdJob

          Case ExModifier.ByJobCategory
            mo_Ex.SaveSetting("J3 Adjust PyAcct", CStr(mi_IdJob))
            mo_ExAccount.IdJ3 = mi_IdJob

        End Select
      End If

      ' Like the Pa branch, this is a separate If that only NetPay reaches.
      If mu_GLController.ItemFamily = Support.cEnum.ExFamily.NetPay Then

        Select Case me_Modifier
          Case ExModifier.ByDepartment
            mo_Ex.SaveSetting("Dp NetPay PyAcct", CStr(mi_IdJob))
            mo_ExAccount.IdDp = mi_IdJob

          Case ExModifier.ByJob
            mo_Ex.SaveSetting("J1 NetPay PyAcct", CStr(mi_IdJob))
            mo_ExAccount.IdJ1 = mi_IdJob

          Case ExModifier.ByJobClass
            mo_Ex.SaveSetting("J2 NetPay PyAcct", CStr(mi_IdJob))
            mo_ExAccount.IdJ2 = mi_IdJob

          Case ExModifier.ByJobCategory
            mo_Ex.SaveSetting("J3 NetPay PyAcct", CStr(mi_IdJob))
            mo_ExAccount.IdJ3 = mi_IdJob

        End Select
      End If
    End If

    ' The account text is assigned after the id property, so Save sees both the new id and the
    ' edited account.
    mo_ExAccount.Account = txtAccount.Text

    mo_ExAccount.Save()

    ' Close comes after Save, so an exception from Save leaves the form open.
    Me.Close()

  End Sub

  ''' <summary>
  ''' Closes without writing settings or calling Save, so nothing chosen or typed here is kept.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub
#End Region

#Region "Job Fills"

  ''' <summary>
  ''' Used for the two rounding families. It reads the stored id under a fixed "&lt;Dp|J1|J2|J3&gt;
  ''' Adjust &lt;PaAcct|PyAcct&gt;" key, lists the rows of the table for the modifier in
  ''' ListPosition order, and selects the row whose Id equals the stored id.
  ''' </summary>
  Private Sub FillAdjJobs()
    Dim loCmd As OleDbCommand
    Dim loDr As OleDbDataReader
    Dim li As Integer
    Dim ls_SqlStmt As String

    Select Case me_Modifier
      Case ExModifier.ByDepartment
        If mu_GLController.Category = ExCategory.AP_UserDef Then
          ' The "1" passed here is the same value Load puts in unused id slots. CInt raises an
          ' InvalidCastException if the returned text is not numeric.
          mi_IdJob = CInt(mo_Ex.GetSetting("Dp Adjust PaAcct", "1"))
        Else
          mi_IdJob = CInt(mo_Ex.GetSetting("Dp Adjust PyAcct", "1"))
        End If

        ls_SqlStmt = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
        ' ExecuteReader needs go_Company.Connection to be open already; nothing in this form opens
        ' it.
        loCmd = New OleDbCommand(ls_SqlStmt, go_Company.Connection)
        loDr = loCmd.ExecuteReader
        ' The combo shows each cListItem's Display property. Clear drops items from any earlier
        ' fill and resets the selection to -1.
        cboUseJob.DisplayMember = "Display"
        cboUseJob.Items.Clear()
        While loDr.Read
          cboUseJob.Items.Add(New cListItem(CStr(loDr.Item("Title")), CInt(loDr.Item("Id"))))
        End While
        ' The reader is closed before the selection loop, which frees the connection for other
        ' commands.
        loDr.Close()

        ' Each item that does not match resets the selection to index 0 before the next one is
        ' tested. With ids 4, 9, 7 and stored id 7, the loop ends with index 2 selected. With no
        ' match it ends at index 0 and ms_JobTitle unchanged. An empty table skips the loop and
        ' leaves no selection.
        For li = 0 To cboUseJob.Items.Count - 1
          If CType(cboUseJob.Items(li), cListItem).Id = mi_IdJob Then
            cboUseJob.SelectedIndex = li
            ms_JobTitle = CType(cboUseJob.Items(li), cListItem).Display
            Exit For
          End If
          cboUseJob.SelectedIndex = 0
        Next li

      ' Same steps with the J1 keys and table aJ1.
      Case ExModifier.ByJob
        If mu_GLController.Category = ExCategory.AP_UserDef Then
          mi_IdJob = CInt(mo_Ex.GetSetting("J1 Adjust PaAcct", "1"))
        Else
          mi_IdJob = CInt(mo_Ex.GetSetting("J1 Adjust PyAcct", "1"))
        End If

        ls_SqlStmt = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
        loCmd = New OleDbCommand(ls_SqlStmt, go_Company.Connection)
        loDr = loCmd.ExecuteReader
        cboUseJob.DisplayMember = "Display"
        cboUseJob.Items.Clear()
        While loDr.Read
          cboUseJob.Items.Add(New cListItem(CStr(loDr.Item("Title")), CInt(loDr.Item("Id"))))
        End While
        loDr.Close()

        For li = 0 To cboUseJob.Items.Count - 1
          If CType(cboUseJob.Items(li), cListItem).Id = mi_IdJob Then
            cboUseJob.SelectedIndex = li
            ms_JobTitle = CType(cboUseJob.Items(li), cListItem).Display
            Exit For
          End If
          cboUseJob.SelectedIndex = 0
        Next li

      ' Same steps with the J2 keys and table aJ2.
      Case ExModifier.ByJobClass
        If mu_GLController.Category = ExCategory.AP_UserDef Then
          mi_IdJob = CInt(mo_Ex.GetSetting("J2 Adjust PaAcct", "1"))
        Else
          mi_IdJob = CInt(mo_Ex.GetSetting("J2 Adjust PyAcct", "1"))
        End If

        ls_SqlStmt = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
        loCmd = New OleDbCommand(ls_SqlStmt, go_Company.Connection)
        loDr = loCmd.ExecuteReader
        cboUseJob.DisplayMember = "Display"
        cboUseJob.Items.Clear()
        While loDr.Read
          cboUseJob.Items.Add(New cListItem(CStr(loDr.Item("Title")), CInt(loDr.Item("Id"))))
        End While
        loDr.Close()

        For li = 0 To cboUseJob.Items.Count - 1
          If CType(cboUseJob.Items(li), cListItem).Id = mi_IdJob Then
            cboUseJob.SelectedIndex = li
            ms_JobTitle = CType(cboUseJob.Items(li), cListItem).Display
            Exit For
          End If
          cboUseJob.SelectedIndex = 0
        Next li

      ' Same steps with the J3 keys and table aJ3.
      Case ExModifier.ByJobCategory
        If mu_GLController.Category = ExCategory.AP_UserDef Then
          mi_IdJob = CInt(mo_Ex.GetSetting("J3 Adjust PaAcct", "1"))
        Else
          mi_IdJob = CInt(mo_Ex.GetSetting("J3 Adjust PyAcct", "1"))
        End If

        ls_SqlStmt = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
        loCmd = New OleDbCommand(ls_SqlStmt, go_Company.Connection)
        loDr = loCmd.ExecuteReader
        cboUseJob.DisplayMember = "Display"
        cboUseJob.Items.Clear()
        While loDr.Read
          cboUseJob.Items.Add(New cListItem(CStr(loDr.Item("Title")), CInt(loDr.Item("Id"))))
        End While
        loDr.Close()

        For li = 0 To cboUseJob.Items.Count - 1
          If CType(cboUseJob.Items(li), cListItem).Id = mi_IdJob Then
            cboUseJob.SelectedIndex = li
            ms_JobTitle = CType(cboUseJob.Items(li), cListItem).Display
            Exit For
          End If
          cboUseJob.SelectedIndex = 0
        Next li

    End Select

  End Sub

  ''' <summary>
  ''' The NetPay counterpart of FillAdjJobs. The list and selection steps are the same, but the
  ''' stored id comes from the fixed "&lt;prefix&gt; NetPay &lt;PaAcct|PyAcct&gt;" keys that
  ''' btnOK_Click writes back.
  ''' </summary>
  Private Sub FillNetPayJobs()
    Dim loCmd As OleDbCommand
    Dim loDr As OleDbDataReader
    Dim li As Integer
    Dim ls_SqlStmt As String

    Select Case me_Modifier
      Case ExModifier.ByDepartment
        If mu_GLController.Category = ExCategory.AP_UserDef Then
          mi_IdJob = CInt(mo_Ex.GetSetting("Dp NetPay PaAcct", "1"))
        Else
          mi_IdJob = CInt(mo_Ex.GetSetting("Dp NetPay PyAcct", "1"))
        End If

        ls_SqlStmt = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
        loCmd = New OleDbCommand(ls_SqlStmt, go_Company.Connection)
        loDr = loCmd.ExecuteReader
        cboUseJob.DisplayMember = "Display"
        cboUseJob.Items.Clear()
        While loDr.Read
          cboUseJob.Items.Add(New cListItem(CStr(loDr.Item("Title")), CInt(loDr.Item("Id"))))
        End While
        loDr.Close()

        ' As in FillAdjJobs, a missing match leaves index 0 selected and the title empty, while
        ' mi_IdJob keeps the stored value.
        For li = 0 To cboUseJob.Items.Count - 1
          If CType(cboUseJob.Items(li), cListItem).Id = mi_IdJob Then
            cboUseJob.SelectedIndex = li
            ms_JobTitle = CType(cboUseJob.Items(li), cListItem).Display
            Exit For
          End If
          cboUseJob.SelectedIndex = 0
        Next li

      Case ExModifier.ByJob
        If mu_GLController.Category = ExCategory.AP_UserDef Then
          mi_IdJob = CInt(mo_Ex.GetSetting("J1 NetPay PaAcct", "1"))
        Else
          mi_IdJob = CInt(mo_Ex.GetSetting("J1 NetPay PyAcct", "1"))
        End If

        ls_SqlStmt = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
        loCmd = New OleDbCommand(ls_SqlStmt, go_Company.Connection)
        loDr = loCmd.ExecuteReader
        cboUseJob.DisplayMember = "Display"
        cboUseJob.Items.Clear()
        While loDr.Read
          cboUseJob.Items.Add(New cListItem(CStr(loDr.Item("Title")), CInt(loDr.Item("Id"))))
        End While
        loDr.Close()

        For li = 0 To cboUseJob.Items.Count - 1
          If CType(cboUseJob.Items(li), cListItem).Id = mi_IdJob Then
            cboUseJob.SelectedIndex = li
            ms_JobTitle = CType(cboUseJob.Items(li), cListItem).Display
            Exit For
          End If
          cboUseJob.SelectedIndex = 0
        Next li

      Case ExModifier.ByJobClass
        If mu_GLController.Category = ExCategory.AP_UserDef Then
          mi_IdJob = CInt(mo_Ex.GetSetting("J2 NetPay PaAcct", "1"))
        Else
          mi_IdJob = CInt(mo_Ex.GetSetting("J2 NetPay PyAcct", "1"))
        End If

        ls_SqlStmt = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
        loCmd = New OleDbCommand(ls_SqlStmt, go_Company.Connection)
        loDr = loCmd.ExecuteReader
        cboUseJob.DisplayMember = "Display"
        cboUseJob.Items.Clear()
        While loDr.Read
          cboUseJob.Items.Add(New cListItem(CStr(loDr.Item("Title")), CInt(loDr.Item("Id"))))
        End While
        loDr.Close()

        For li = 0 To cboUseJob.Items.Count - 1
          If CType(cboUseJob.Items(li), cListItem).Id = mi_IdJob Then
            cboUseJob.SelectedIndex = li
            ms_JobTitle = CType(cboUseJob.Items(li), cListItem).Display
            Exit For
          End If
          cboUseJob.SelectedIndex = 0
        Next li

      Case ExModifier.ByJobCategory
        If mu_GLController.Category = ExCategory.AP_UserDef Then
          mi_IdJob = CInt(mo_Ex.GetSetting("J3 NetPay PaAcct", "1"))
        Else
          mi_IdJob = CInt(mo_Ex.GetSetting("J3 NetPay PyAcct", "1"))
        End If

        ls_SqlStmt = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
        loCmd = New OleDbCommand(ls_SqlStmt, go_Company.Connection)
        loDr = loCmd.ExecuteReader
        cboUseJob.DisplayMember = "Display"
        cboUseJob.Items.Clear()
        While loDr.Read
          cboUseJob.Items.Add(New cListItem(CStr(loDr.Item("Title")), CInt(loDr.Item("Id"))))
        End While
        loDr.Close()

        For li = 0 To cboUseJob.Items.Count - 1
          If CType(cboUseJob.Items(li), cListItem).Id = mi_IdJob Then
            cboUseJob.SelectedIndex = li
            ms_JobTitle = CType(cboUseJob.Items(li), cListItem).Display
            Exit For
          End If
          cboUseJob.SelectedIndex = 0
        Next li

    End Select

  End Sub

  ''' <summary>
  ''' Used for every family other than rounding and NetPay. The list and selection steps are the
  ''' same as in FillAdjJobs, but each item keeps its own choice because every key ends with
  ''' ms_ExpandValue.
  ''' </summary>
  Private Sub FillOtherPayJobs()
    Dim loCmd As OleDbCommand
    Dim loDr As OleDbDataReader
    Dim li As Integer
    Dim ls_SqlStmt As String

    ' ItemFamily is converted to its integer value, not its name. With value 3 and IdItem 17 this
    ' gives "3:17", and the ByJob key for AP_UserDef becomes "J1AcctPa:3:17". btnOK_Click relies
    ' on this field being set here.
    ms_ExpandValue = CStr(CInt(mu_GLController.ItemFamily)) & ":" & CStr(mu_GLController.IdItem)
    Select Case me_Modifier
      Case ExModifier.ByDepartment
        If mu_GLController.Category = ExCategory.AP_UserDef Then
          ' The Pa and Py per-item keys share the suffix but differ in prefix, so the same item
          ' keeps separate choices for AP_UserDef and for the other categories.
          mi_IdJob = CInt(mo_Ex.GetSetting("DpAcctPa:" & ms_ExpandValue, "1"))
        Else
          mi_IdJob = CInt(mo_Ex.GetSetting("DpAcctPy:" & ms_ExpandValue, "1"))
        End If

        ls_SqlStmt = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
        loCmd = New OleDbCommand(ls_SqlStmt, go_Company.Connection)
        loDr = loCmd.ExecuteReader
        cboUseJob.DisplayMember = "Display"
        cboUseJob.Items.Clear()
        While loDr.Read
          cboUseJob.Items.Add(New cListItem(CStr(loDr.Item("Title")), CInt(loDr.Item("Id"))))
        End While
        loDr.Close()

        ' The match is by Id only, so a stored id that no longer exists in aDp falls back to
        ' showing the first row.
        For li = 0 To cboUseJob.Items.Count - 1
          If CType(cboUseJob.Items(li), cListItem).Id = mi_IdJob Then
            cboUseJob.SelectedIndex = li
            ms_JobTitle = CType(cboUseJob.Items(li), cListItem).Display
            Exit For
          End If
          cboUseJob.SelectedIndex = 0
        Next li

      Case ExModifier.ByJob
        If mu_GLController.Category = ExCategory.AP_UserDef Then
          mi_IdJob = CInt(mo_Ex.GetSetting("J1AcctPa:" & ms_ExpandValue, "1"))
        Else
          mi_IdJob = CInt(mo_Ex.GetSetting("J1AcctPy:" & ms_ExpandValue, "1"))
        End If

        ls_SqlStmt = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
        loCmd = New OleDbCommand(ls_SqlStmt, go_Company.Connection)
        loDr = loCmd.ExecuteReader
        cboUseJob.DisplayMember = "Display"
        cboUseJob.Items.Clear()
        While loDr.Read
          cboUseJob.Items.Add(New cListItem(CStr(loDr.Item("Title")), CInt(loDr.Item("Id"))))
        End While
        loDr.Close()

        For li = 0 To cboUseJob.Items.Count - 1
          If CType(cboUseJob.Items(li), cListItem).Id = mi_IdJob Then
            cboUseJob.SelectedIndex = li
            ms_JobTitle = CType(cboUseJob.Items(li), cListItem).Display
            Exit For
          End If
          cboUseJob.SelectedIndex = 0
        Next li

      Case ExModifier.ByJobClass
        If mu_GLController.Category = ExCategory.AP_UserDef Then
          mi_IdJob = CInt(mo_Ex.GetSetting("J2AcctPa:" & ms_ExpandValue, "1"))
        Else
          mi_IdJob = CInt(mo_Ex.GetSetting("J2AcctPy:" & ms_ExpandValue, "1"))
        End If

        ls_SqlStmt = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
        loCmd = New OleDbCommand(ls_SqlStmt, go_Company.Connection)
        loDr = loCmd.ExecuteReader
        cboUseJob.DisplayMember = "Display"
        cboUseJob.Items.Clear()
        While loDr.Read
          cboUseJob.Items.Add(New cListItem(CStr(loDr.Item("Title")), CInt(loDr.Item("Id"))))
        End While
        loDr.Close()

        For li = 0 To cboUseJob.Items.Count - 1
          If CType(cboUseJob.Items(li), cListItem).Id = mi_IdJob Then
            cboUseJob.SelectedIndex = li
            ms_JobTitle = CType(cboUseJob.Items(li), cListItem).Display
            Exit For
          End If
          cboUseJob.SelectedIndex = 0
        Next li

      Case ExModifier.ByJobCategory
        If mu_GLController.Category = ExCategory.AP_UserDef Then
          mi_IdJob = CInt(mo_Ex.GetSetting("J3AcctPa:" & ms_ExpandValue, "1"))
        Else
          mi_IdJob = CInt(mo_Ex.GetSetting("J3AcctPy:" & ms_ExpandValue, "1"))
        End If

        ls_SqlStmt = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
        loCmd = New OleDbCommand(ls_SqlStmt, go_Company.Connection)
        loDr = loCmd.ExecuteReader
        cboUseJob.DisplayMember = "Display"
        cboUseJob.Items.Clear()
        While loDr.Read
          cboUseJob.Items.Add(New cListItem(CStr(loDr.Item("Title")), CInt(loDr.Item("Id"))))
        End While
        loDr.Close()

        For li = 0 To cboUseJob.Items.Count - 1
          If CType(cboUseJob.Items(li), cListItem).Id = mi_IdJob Then
            cboUseJob.SelectedIndex = li
            ms_JobTitle = CType(cboUseJob.Items(li), cListItem).Display
            Exit For
          End If
          cboUseJob.SelectedIndex = 0
        Next li

    End Select

  End Sub

#End Region

#Region "HELP"
  ''' <summary>
  ''' The Help button and F1 both end in ShowHelp, so both open the same topic.
  ''' </summary>
  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, _
                                ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                                Handles MyBase.HelpRequested
    ' Marking the event handled stops it from being passed on to the parent control, so only this
    ' form's topic opens.
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    ' Uses the same identifier test as the caption in Load, so the help topic matches the window
    ' title.
    If mo_Ex.Identifier = Support.cEnumB.ExIdentifier.C_StoreBooks_GL Then
      Support.cGenB.ShowHelpTopic(fMain, "ExCMiSolutions_Setup")
    Else
      Support.cGenB.ShowHelpTopic(fMain, "ExExpand_Setup")
    End If

  End Sub
#End Region

End Class
