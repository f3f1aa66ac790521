Option Explicit On
Imports RenbeTix.Controls
Imports RenbeTix.Support
Imports System.ComponentModel

Public Class frmRpDN_Retirement_Setup
    Inherits System.Windows.Forms.Form

    Private mb_Active As Boolean = False
    Private mi_MaxIndex As Integer ' An index for new rpItem objects

    ''' <summary>
    ''' The data object is keyed by this format's name. Both drag sources and the drop target must
    ''' use the same name.
    ''' </summary>
    Private RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

    Private Sub frmRpDN_Retirement_Setup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing runs on OK, Cancel and the window close box alike, so the form stack loses one
        ' entry per close.
        go_FormStack.Pop()
    End Sub

    Private Sub frmRpDN_Retirement_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtRpTitle.Text = go_RpController.Title

        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = go_Company.Connection
        ' Get all active deduction records
        cmd.CommandText = "SELECT Id, Title, Payer, ReportCode FROM aCoDed WHERE Status = " & _
          cEnum.Status.Active & " ORDER BY ListPosition"
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
        Dim i_Id As Integer
        Dim i_ReportCode As cEnum.ReportCode

        cboRpBase.DisplayMember = "Display"
        cboRpMatch.DisplayMember = "Display"

        cboRpBase.Items.Clear()
        cboRpMatch.Items.Clear()
        ' Id 0 stands for no matching deduction. It is saved like any other Id.
        cboRpMatch.Items.Add(New cListItem("<None>", 0))
        While dr.Read
            i_ReportCode = CType(dr("ReportCode"), cEnum.ReportCode)
            ' ReportCode is a bit set. A deduction flagged RpMatch is also offered as a base, so
            ' one carrying both flags is added to the base list twice.
            If (i_ReportCode And cEnum.ReportCode.RpBase) = cEnum.ReportCode.RpBase Then
                cboRpBase.Items.Add(New cListItem(CStr(dr("Title")), CInt(dr("Id"))))
            End If
            If (i_ReportCode And cEnum.ReportCode.RpMatch) = cEnum.ReportCode.RpMatch Then
                cboRpBase.Items.Add(New cListItem(CStr(dr("Title")), CInt(dr("Id"))))
                cboRpMatch.Items.Add(New cListItem(CStr(dr("Title")), CInt(dr("Id"))))
            End If
        End While
        dr.Close()

        ' The anchored deduction is only the fallback when no setting is saved. If the resulting
        ' Id is not in the list, nothing is selected, and OK expects a selection in each of the
        ' three lists.
        i_Id = clsCoDed.GetId(cEnum.DedAnchor.TSP, "**")
        i_Id = CInt(go_Company.GetSetting("Report: DN Retirement", "Id Base Deduction", CStr(i_Id)))
        For i_Item As Integer = 0 To cboRpBase.Items.Count - 1
            If CType(cboRpBase.Items.Item(i_Item), cListItem).Id = i_Id Then
                cboRpBase.SelectedIndex = i_Item
                Exit For
            End If
        Next

        i_Id = clsCoDed.GetId(cEnum.DedAnchor.TSPMatch, "**")
        i_Id = CInt(go_Company.GetSetting("Report: DN Retirement", "Id Match Deduction", CStr(i_Id)))
        For i_Item As Integer = 0 To cboRpMatch.Items.Count - 1
            If CType(cboRpMatch.Items.Item(i_Item), cListItem).Id = i_Id Then
                cboRpMatch.SelectedIndex = i_Item
                Exit For
            End If
        Next

        cboEmFormat.DisplayMember = "Display"
        cboEmFormat.Items.Clear()
        cboEmFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.FlastName), cEnum.FormatName.FlastName))
        cboEmFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.Fmi_Lastname), cEnum.FormatName.Fmi_Lastname))
        cboEmFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.First), cEnum.FormatName.First))
        cboEmFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.FirstMi), cEnum.FormatName.FirstMi))
        cboEmFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.FirstMiLast), cEnum.FormatName.FirstMiLast))
        cboEmFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.FirstLast), cEnum.FormatName.FirstLast))
        cboEmFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.Last), cEnum.FormatName.Last))
        cboEmFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.LastFirst), cEnum.FormatName.LastFirst))
        cboEmFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.LastFirstMi), cEnum.FormatName.LastFirstMi))
        cboEmFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.LastSuffix), cEnum.FormatName.LastSuffix))
        cboEmFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.LastSuffixFirst), cEnum.FormatName.LastSuffixFirst))
        cboEmFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.LastSuffixFirstMi), cEnum.FormatName.LastSuffixFirstMi))
        cboEmFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.LastSuffixFirstComma), cEnum.FormatName.LastSuffixFirstComma))
        cboEmFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.LastSuffixFirstMiComma), cEnum.FormatName.LastSuffixFirstMiComma))

        i_Id = CInt(go_Company.GetSetting("Report: DN Retirement", "Name Format", CStr(CInt(go_Company.NameFormat))))
        For i_Item As Integer = 0 To cboEmFormat.Items.Count - 1
            If CType(cboEmFormat.Items.Item(i_Item), cListItem).Id = i_Id Then
                cboEmFormat.SelectedIndex = i_Item
                Exit For
            End If
        Next
        ' Checking the box here runs chkEmAddress_CheckedChanged, which sets the lines spinner to
        ' 3 and disables it before the stored line count is applied below.
        chkEmAddress.Checked = (go_RpController.MiscIntA <> 0)

        ' The numbers 0 to 4 must match the mapping in btnOK_Click. Any value other than 0 to 3
        ' selects the last option.
        i_Id = CInt(go_Company.GetSetting("Report: DN Retirement", "Include Option", "2"))
        Select Case i_Id
            Case 0 : rdoIncludeAll.Checked = True
            Case 1 : rdoIncludeActive.Checked = True
            Case 2 : rdoIncludeDeduction.Checked = True
            Case 3 : rdoIncludePaid.Checked = True
            Case Else : rdoIncludeDeductionAndPaid.Checked = True
        End Select
        ' Settings are saved as "True"/"False" while the defaults are "1"/"0", and CBool accepts
        ' both. Setting Checked to True raises CheckedChanged, which enables the four sub-options.
        ' A False value raises nothing, and the designer's disabled state stays.
        chkCo.Checked = CBool(go_Company.GetSetting("Report: DN Retirement", "Include Company Heading", "1"))
        chkCoName.Checked = CBool(go_Company.GetSetting("Report: DN Retirement", "Include Company Plan Name", "1"))
        chkCoAccount.Checked = CBool(go_Company.GetSetting("Report: DN Retirement", "Include Company Account", "1"))
        chkCoAdministrator.Checked = CBool(go_Company.GetSetting("Report: DN Retirement", "Include Company Administrator", "0"))
        chkCoPhone.Checked = CBool(go_Company.GetSetting("Report: DN Retirement", "Include Company Telephone", "0"))
        ' This reverses the save step, so a stored LinesPerRow of 2 shows as 3. Stored values must
        ' stay within 0 to 2 for lines and 0 to 4 for columns, or the spinner rejects the value
        ' because it is outside Minimum and Maximum.
        nudLines.Value = go_RpController.LinesPerRow + 1
        nudColumns.Value = go_RpController.ColumnsPerPage + 1

        ' Setting the spinner values above raises ValueChanged, and SetDropBoxes ignores those
        ' calls until this flag is set. The grid is then set up once, explicitly, just below.
        mb_Active = True                                                                   'All controls have been created so now it is ok to do stuff

        ' Set matrix locations active according to row and column limits
        SetDropBoxes()

        Dim rpItem As clsRpItem

        lstMan.Items.Clear()
        lstMan.DisplayMember = "Title"

        rpItem = New clsRpItem
        rpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Company)
        rpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Company)
        rpItem.Family = cEnumB.RpItemFamily.Management
        rpItem.IdItem = CType(cEnumB.RpManagementItem.Company, Integer)
        lstMan.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.CurrentDate)
        rpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.CurrentDate)
        rpItem.Family = cEnumB.RpItemFamily.Management
        rpItem.IdItem = CType(cEnumB.RpManagementItem.CurrentDate, Integer)
        lstMan.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.CurrentTime)
        rpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.CurrentTime)
        rpItem.Family = cEnumB.RpItemFamily.Management
        rpItem.IdItem = CType(cEnumB.RpManagementItem.CurrentTime, Integer)
        lstMan.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.PayDate)
        rpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.PayDate)
        rpItem.Family = cEnumB.RpItemFamily.Management
        rpItem.IdItem = CType(cEnumB.RpManagementItem.PayDate, Integer)
        lstMan.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.PeriodBeginDate)
        rpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.PeriodBeginDate)
        rpItem.Family = cEnumB.RpItemFamily.Management
        rpItem.IdItem = CType(cEnumB.RpManagementItem.PeriodBeginDate, Integer)
        lstMan.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.PeriodEndDate)
        rpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.PeriodEndDate)
        rpItem.Family = cEnumB.RpItemFamily.Management
        rpItem.IdItem = CType(cEnumB.RpManagementItem.PeriodEndDate, Integer)
        lstMan.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.PeriodId)
        rpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.PeriodId)
        rpItem.Family = cEnumB.RpItemFamily.Management
        rpItem.IdItem = CType(cEnumB.RpManagementItem.PeriodId, Integer)
        lstMan.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Year)
        rpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Year)
        rpItem.Family = cEnumB.RpItemFamily.Management
        rpItem.IdItem = CType(cEnumB.RpManagementItem.Year, Integer)
        lstMan.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Quarter)
        rpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Quarter)
        rpItem.Family = cEnumB.RpItemFamily.Management
        rpItem.IdItem = CType(cEnumB.RpManagementItem.Quarter, Integer)
        lstMan.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Month)
        rpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Month)
        rpItem.Family = cEnumB.RpItemFamily.Management
        rpItem.IdItem = CType(cEnumB.RpManagementItem.Month, Integer)
        lstMan.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.BatchId)
        rpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.BatchId)
        rpItem.Family = cEnumB.RpItemFamily.Management
        rpItem.IdItem = CType(cEnumB.RpManagementItem.BatchId, Integer)
        lstMan.Items.Add(rpItem)
        If go_Program.Feature(cEnumB.ProgramFeature.Custom) Then
            Dim cco As New clsCoCustom(cEnumB.EmRc.Employee, 0)
            rpItem = New clsRpItem
            rpItem.Title = cco.Title
            rpItem.Abbreviation = cco.Abbreviation
            ' The custom items reuse IdItem 0 to 7, which can overlap management ids. Family
            ' Benefit is what tells them apart.
            rpItem.Family = cEnumB.RpItemFamily.Benefit
            rpItem.IdItem = 0
            lstMan.Items.Add(rpItem)
            cco = New clsCoCustom(cEnumB.EmRc.Employee, 1)
            rpItem = New clsRpItem
            rpItem.Title = cco.Title
            rpItem.Abbreviation = cco.Abbreviation
            rpItem.Family = cEnumB.RpItemFamily.Benefit
            rpItem.IdItem = 1
            lstMan.Items.Add(rpItem)
            cco = New clsCoCustom(cEnumB.EmRc.Employee, 2)
            rpItem = New clsRpItem
            rpItem.Title = cco.Title
            rpItem.Abbreviation = cco.Abbreviation
            rpItem.Family = cEnumB.RpItemFamily.Benefit
            rpItem.IdItem = 2
            lstMan.Items.Add(rpItem)
            cco = New clsCoCustom(cEnumB.EmRc.Employee, 3)
            rpItem = New clsRpItem
            rpItem.Title = cco.Title
            rpItem.Abbreviation = cco.Abbreviation
            rpItem.Family = cEnumB.RpItemFamily.Benefit
            rpItem.IdItem = 3
            lstMan.Items.Add(rpItem)
            cco = New clsCoCustom(cEnumB.EmRc.Employee, 4)
            rpItem = New clsRpItem
            rpItem.Title = cco.Title
            rpItem.Abbreviation = cco.Abbreviation
            rpItem.Family = cEnumB.RpItemFamily.Benefit
            rpItem.IdItem = 4
            lstMan.Items.Add(rpItem)
            cco = New clsCoCustom(cEnumB.EmRc.Employee, 5)
            rpItem = New clsRpItem
            rpItem.Title = cco.Title
            rpItem.Abbreviation = cco.Abbreviation
            rpItem.Family = cEnumB.RpItemFamily.Benefit
            rpItem.IdItem = 5
            lstMan.Items.Add(rpItem)
            cco = New clsCoCustom(cEnumB.EmRc.Employee, 6)
            rpItem = New clsRpItem
            rpItem.Title = cco.Title
            rpItem.Abbreviation = cco.Abbreviation
            rpItem.Family = cEnumB.RpItemFamily.Benefit
            rpItem.IdItem = 6
            lstMan.Items.Add(rpItem)
            cco = New clsCoCustom(cEnumB.EmRc.Employee, 7)
            rpItem = New clsRpItem
            rpItem.Title = cco.Title
            rpItem.Abbreviation = cco.Abbreviation
            rpItem.Family = cEnumB.RpItemFamily.Benefit
            rpItem.IdItem = 7
            lstMan.Items.Add(rpItem)
        End If

        lstCnt.Items.Clear()
        lstCnt.DisplayMember = "Title"

        rpItem = New clsRpItem
        rpItem.Title = cGenB.ContributionItemAsString(cEnumB.RpContributionItem.BeginBal)
        rpItem.Abbreviation = cGenB.ContributionAbbreviation(cEnumB.RpContributionItem.BeginBal)
        rpItem.Family = cEnumB.RpItemFamily.Contribution
        rpItem.IdItem = CType(cEnumB.RpContributionItem.BeginBal, Integer)
        lstCnt.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ContributionItemAsString(cEnumB.RpContributionItem.Earnings)
        rpItem.Abbreviation = cGenB.ContributionAbbreviation(cEnumB.RpContributionItem.Earnings)
        rpItem.Family = cEnumB.RpItemFamily.Contribution
        rpItem.IdItem = CType(cEnumB.RpContributionItem.Earnings, Integer)
        lstCnt.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ContributionItemAsString(cEnumB.RpContributionItem.EmerContrib)
        rpItem.Abbreviation = cGenB.ContributionAbbreviation(cEnumB.RpContributionItem.EmerContrib)
        rpItem.Family = cEnumB.RpItemFamily.Contribution
        rpItem.IdItem = CType(cEnumB.RpContributionItem.EmerContrib, Integer)
        lstCnt.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ContributionItemAsString(cEnumB.RpContributionItem.EmerInterest)
        rpItem.Abbreviation = cGenB.ContributionAbbreviation(cEnumB.RpContributionItem.EmerInterest)
        rpItem.Family = cEnumB.RpItemFamily.Contribution
        rpItem.IdItem = CType(cEnumB.RpContributionItem.EmerInterest, Integer)
        lstCnt.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ContributionItemAsString(cEnumB.RpContributionItem.EmerWithdraw)
        rpItem.Abbreviation = cGenB.ContributionAbbreviation(cEnumB.RpContributionItem.EmerWithdraw)
        rpItem.Family = cEnumB.RpItemFamily.Contribution
        rpItem.IdItem = CType(cEnumB.RpContributionItem.EmerWithdraw, Integer)
        lstCnt.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ContributionItemAsString(cEnumB.RpContributionItem.EndBal)
        rpItem.Abbreviation = cGenB.ContributionAbbreviation(cEnumB.RpContributionItem.EndBal)
        rpItem.Family = cEnumB.RpItemFamily.Contribution
        rpItem.IdItem = CType(cEnumB.RpContributionItem.EndBal, Integer)
        lstCnt.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ContributionItemAsString(cEnumB.RpContributionItem.ItdContrib)
        rpItem.Abbreviation = cGenB.ContributionAbbreviation(cEnumB.RpContributionItem.ItdContrib)
        rpItem.Family = cEnumB.RpItemFamily.Contribution
        rpItem.IdItem = CType(cEnumB.RpContributionItem.ItdContrib, Integer)
        lstCnt.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ContributionItemAsString(cEnumB.RpContributionItem.ItdEarnings)
        rpItem.Abbreviation = cGenB.ContributionAbbreviation(cEnumB.RpContributionItem.ItdEarnings)
        rpItem.Family = cEnumB.RpItemFamily.Contribution
        rpItem.IdItem = CType(cEnumB.RpContributionItem.ItdEarnings, Integer)
        lstCnt.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ContributionItemAsString(cEnumB.RpContributionItem.ItdInterest)
        rpItem.Abbreviation = cGenB.ContributionAbbreviation(cEnumB.RpContributionItem.ItdInterest)
        rpItem.Family = cEnumB.RpItemFamily.Contribution
        rpItem.IdItem = CType(cEnumB.RpContributionItem.ItdInterest, Integer)
        lstCnt.Items.Add(rpItem)
        rpItem = New clsRpItem
        rpItem.Title = cGenB.ContributionItemAsString(cEnumB.RpContributionItem.ItdWithdraw)
        rpItem.Abbreviation = cGenB.ContributionAbbreviation(cEnumB.RpContributionItem.ItdWithdraw)
        rpItem.Family = cEnumB.RpItemFamily.Contribution
        rpItem.IdItem = CType(cEnumB.RpContributionItem.ItdWithdraw, Integer)
        lstCnt.Items.Add(rpItem)

        ' The saved items must be loaded before FillDropBoxes places them on the grid.
        go_RpController.FillRpItems(True)
        ' Each drag in this session adds 1 before use, so the first dragged item gets Index 101,
        ' the next 102, and so on. Drops and pick-ups find the item to replace by this Index.
        mi_MaxIndex = 100
        FillDropBoxes()

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim rpItem As clsRpItem
        Dim i_Id As Integer

        ' Delete items outside row and column limits
        Dim b_Delete As Boolean = False
        For Each rpItem In go_RpController.RpItemAL
            If (rpItem.LinNumber > CInt(nudLines.Value) - 1 Or rpItem.ColNumber > CInt(nudColumns.Value) - 1) And rpItem.Status <> cEnum.Status.Deleted Then
                b_Delete = True
                Exit For
            End If
        Next
        If b_Delete = True Then
            Dim msg As String = "Some report items are located outside the row or column limits.  " & _
              "These items must either be deleted or moved to locations inside the limits.  Do you want to delete these items?"
            If MessageBox.Show(msg, "Invalid Item Location", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
              ' Answering No leaves the dialog open with nothing saved, so the user can move the
              ' items first.
              Exit Sub
            End If
            ' This pass also marks items that were already Deleted, which changes nothing for
            ' them.
            For Each rpItem In go_RpController.RpItemAL
                If rpItem.LinNumber > CInt(nudLines.Value) - 1 Or rpItem.ColNumber > CInt(nudColumns.Value) - 1 Then rpItem.Status = cEnum.Status.Deleted
            Next
        End If

        i_Id = CType(cboRpBase.SelectedItem, cListItem).Id
        go_Company.SaveSetting("Report: DN Retirement", "Id Base Deduction", CStr(i_Id))
        i_Id = CType(cboRpMatch.SelectedItem, cListItem).Id
        go_Company.SaveSetting("Report: DN Retirement", "Id Match Deduction", CStr(i_Id))
        i_Id = CType(cboEmFormat.SelectedItem, cListItem).Id
        go_Company.SaveSetting("Report: DN Retirement", "Name Format", CStr(i_Id))
        If chkEmAddress.Checked = True Then
            ' The address choice is kept on the controller as 1 or 0, not as a company setting.
            go_RpController.MiscIntA = 1
        Else
            go_RpController.MiscIntA = 0
        End If

        ' Exactly one option is checked after load, so i_Id is always set to one of these values.
        If rdoIncludeAll.Checked = True Then
            i_Id = 0
        ElseIf rdoIncludeActive.Checked = True Then
            i_Id = 1
        ElseIf rdoIncludeDeduction.Checked = True Then
            i_Id = 2
        ElseIf rdoIncludePaid.Checked = True Then
            i_Id = 3
        ElseIf rdoIncludeDeductionAndPaid.Checked = True Then
            i_Id = 4
        End If
        go_Company.SaveSetting("Report: DN Retirement", "Include Option", CStr(i_Id))
        ' CStr of a Boolean writes "True" or "False", which load reads back with CBool.
        go_Company.SaveSetting("Report: DN Retirement", "Include Company Heading", CStr(chkCo.Checked))
        go_Company.SaveSetting("Report: DN Retirement", "Include Company Plan Name", CStr(chkCoName.Checked))
        go_Company.SaveSetting("Report: DN Retirement", "Include Company Account", CStr(chkCoAccount.Checked))
        go_Company.SaveSetting("Report: DN Retirement", "Include Company Administrator", CStr(chkCoAdministrator.Checked))
        go_Company.SaveSetting("Report: DN Retirement", "Include Company Telephone", CStr(chkCoPhone.Checked))

        go_RpController.Title = txtRpTitle.Text
        ' The spinners show counts from 1, but the controller stores the highest zero-based index.
        ' Three lines on screen are saved as LinesPerRow 2, which allows rows 0 to 2.
        go_RpController.LinesPerRow = CInt(nudLines.Value) - 1
        go_RpController.ColumnsPerPage = CInt(nudColumns.Value) - 1

        ' Save receives every item, including those marked Deleted.
        go_RpController.Save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim rp_item_x As clsRpItem
        For Each rp_item_x In go_RpController.RpItemAL
            rp_item_x.Status = cEnum.Status.Deleted
        Next
        FillDropBoxes()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstCnt.MouseDown, lstMan.MouseDown
        Dim i_List As ListBox = CType(sender, ListBox)
        Dim i As Integer = i_List.IndexFromPoint(e.X, e.Y)
        Dim rpItem As clsRpItem
        Dim rpItemNew As clsRpItem
        If i >= 0 Then
            ' The clicked row is selected by hand because the drag starts on mouse down, before
            ' the list would select it.
            i_List.SetSelected(i, True)
            mi_MaxIndex = mi_MaxIndex + 1
            rpItem = CType(i_List.Items.Item(i), clsRpItem)
            rpItemNew = New clsRpItem
            rpItemNew.Abbreviation = rpItem.Abbreviation
            rpItemNew.Family = rpItem.Family
            rpItemNew.IdItem = rpItem.IdItem
            rpItemNew.RpIdentifier = go_RpController.Identifier
            rpItemNew.Index = mi_MaxIndex
            ' The copy stays Deleted and is not yet in RpItemAL. Only DropBox_DragDrop activates
            ' it and adds it, so a cancelled drag leaves no trace.
            rpItemNew.Status = cEnum.Status.Deleted
            Dim data_obj As New DataObject(RpItemFormat.Name, rpItemNew)
            i_List.DoDragDrop(data_obj, DragDropEffects.Copy)
        End If
    End Sub

    Private Sub DropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp14.DragDrop, drp04.DragDrop, drp02.DragDrop, drp13.DragDrop, drp11.DragDrop, drp01.DragDrop, drp10.DragDrop, drp03.DragDrop, drp00.DragDrop, drp24.DragDrop, drp21.DragDrop, drp20.DragDrop, drp23.DragDrop, drp22.DragDrop, drp12.DragDrop
        Dim rpItemNew As New clsRpItem
        Dim drp_This As RenbeTix.Controls.DropBox = CType(sender, RenbeTix.Controls.DropBox)
        ' The item already in the target cell is replaced by marking it Deleted, not by removing
        ' it. RpItemAL only grows in this form, and Status decides what the grid shows and what
        ' Save receives.
        For Each rpItemNew In go_RpController.RpItemAL
            If rpItemNew.Index = drp_This.RpItem.Index Then
                rpItemNew.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next
        ' The dropped object is taken by the same format name it was stored under in the MouseDown
        ' handlers. Changing either name breaks the drop.
        rpItemNew = CType(e.Data.GetData(RpItemFormat.Name), clsRpItem)
        rpItemNew.LinNumber = drp_This.LinNumber
        rpItemNew.ColNumber = drp_This.ColNumber
        rpItemNew.Status = cEnum.Status.Active
        rpItemNew.RpIdentifier = go_RpController.Identifier
        go_RpController.RpItemAL.Add(rpItemNew)
        FillDropBoxes()
    End Sub

    ''' <summary>
    ''' Boxes outside the limits have AllowDrop False and never get this event, so only the data
    ''' format is checked here.
    ''' </summary>
    Private Sub DragBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp14.DragEnter, drp04.DragEnter, drp02.DragEnter, drp13.DragEnter, drp11.DragEnter, drp01.DragEnter, drp10.DragEnter, drp03.DragEnter, drp00.DragEnter, drp24.DragEnter, drp21.DragEnter, drp20.DragEnter, drp23.DragEnter, drp22.DragEnter, drp12.DragEnter
        If e.Data.GetDataPresent(RpItemFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub DragBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp14.MouseDown, drp04.MouseDown, drp02.MouseDown, drp13.MouseDown, drp11.MouseDown, drp01.MouseDown, drp10.MouseDown, drp03.MouseDown, drp00.MouseDown, drp24.MouseDown, drp21.MouseDown, drp20.MouseDown, drp23.MouseDown, drp22.MouseDown, drp12.MouseDown
        Dim drp_This As RenbeTix.Controls.DropBox = CType(sender, DropBox)
        Dim rpItemNew As clsRpItem
        Dim rpItem As clsRpItem
        ' An empty box holds a blank item that is not in the list; there is nothing to drag.
        If Not go_RpController.RpItemAL.Contains(drp_This.RpItem) Then Exit Sub
        mi_MaxIndex = mi_MaxIndex + 1
        rpItemNew = New clsRpItem
        rpItemNew.Family = drp_This.RpItem.Family
        rpItemNew.IdItem = drp_This.RpItem.IdItem
        rpItemNew.Title = drp_This.RpItem.Title
        rpItemNew.Abbreviation = drp_This.RpItem.Abbreviation
        rpItemNew.RpIdentifier = go_RpController.Identifier
        rpItemNew.Index = mi_MaxIndex
        rpItemNew.Status = cEnum.Status.Deleted
        For Each rpItem In go_RpController.RpItemAL
            If rpItem.Index = drp_This.RpItem.Index Then
                rpItem.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next
        ' The picked-up item is marked Deleted and its cell emptied before the drag starts. If the
        ' user drops it anywhere other than an enabled box, it is gone. Dragging an item off the
        ' grid is how a single item gets removed.
        drp_This.RpItem = New clsRpItem
        Dim data_obj As New DataObject(RpItemFormat.Name, rpItemNew)
        drp_This.DoDragDrop(data_obj, DragDropEffects.Copy)
    End Sub

    Private Sub SetDropBoxes()
        ' Pre-set the colors and enabled settings of the matrix drop boxes
        ' based upon the selected row and column limits
        Dim b_Status(2, 4) As Boolean
        Dim i_Line As Integer
        Dim i_Column As Integer
        Dim c_Background(2, 4) As Color
        Dim i_LineMax As Integer
        Dim i_ColumnMax As Integer
        If mb_Active = False Then Exit Sub

        i_LineMax = CInt(nudLines.Value) - 1
        i_ColumnMax = CInt(nudColumns.Value) - 1

        For i_Line = 0 To 2
            For i_Column = 0 To 4
                ' Cells outside the limits keep any items they hold. They are only greyed out and
                ' closed to drops until OK asks to delete them.
                If i_Line <= i_LineMax And i_Column <= i_ColumnMax Then
                    b_Status(i_Line, i_Column) = True
                    c_Background(i_Line, i_Column) = Color.FromKnownColor(KnownColor.Window)
                Else
                    b_Status(i_Line, i_Column) = False
                    c_Background(i_Line, i_Column) = Color.FromKnownColor(KnownColor.Control)
                End If
            Next
        Next

        drp00.BackColor = c_Background(0, 0)
        drp00.AllowDrop = b_Status(0, 0)
        drp01.BackColor = c_Background(0, 1)
        drp01.AllowDrop = b_Status(0, 1)
        drp02.BackColor = c_Background(0, 2)
        drp02.AllowDrop = b_Status(0, 2)
        drp03.BackColor = c_Background(0, 3)
        drp03.AllowDrop = b_Status(0, 3)
        drp04.BackColor = c_Background(0, 4)
        drp04.AllowDrop = b_Status(0, 4)
        drp10.BackColor = c_Background(1, 0)
        drp10.AllowDrop = b_Status(1, 0)
        drp11.BackColor = c_Background(1, 1)
        drp11.AllowDrop = b_Status(1, 1)
        drp12.BackColor = c_Background(1, 2)
        drp12.AllowDrop = b_Status(1, 2)
        drp13.BackColor = c_Background(1, 3)
        drp13.AllowDrop = b_Status(1, 3)
        drp14.BackColor = c_Background(1, 4)
        drp14.AllowDrop = b_Status(1, 4)
        drp20.BackColor = c_Background(2, 0)
        drp20.AllowDrop = b_Status(2, 0)
        drp21.BackColor = c_Background(2, 1)
        drp21.AllowDrop = b_Status(2, 1)
        drp22.BackColor = c_Background(2, 2)
        drp22.AllowDrop = b_Status(2, 2)
        drp23.BackColor = c_Background(2, 3)
        drp23.AllowDrop = b_Status(2, 3)
        drp24.BackColor = c_Background(2, 4)
        drp24.AllowDrop = b_Status(2, 4)

    End Sub

    ''' <summary>
    ''' This one handler serves both spinners.
    ''' </summary>
    Private Sub nudLines_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged, nudLines.ValueChanged
        SetDropBoxes()
    End Sub

    Private Sub FillDropBoxes()
        Dim ctlX As Control
        Dim rpItem As clsRpItem

        ' Every cell is emptied first so that cells whose items were deleted show blank.
        For Each ctlX In grpData.Controls
            If TypeOf ctlX Is DropBox Then
                CType(ctlX, DropBox).RpItem = New clsRpItem
            End If
        Next

        For Each rpItem In go_RpController.RpItemAL
            If rpItem.Status = cEnum.Status.Active Then
                For Each ctlX In grpData.Controls
                    If TypeOf ctlX Is DropBox Then
                        ' If two active items share a cell, the one later in RpItemAL is shown.
                        If CType(ctlX, DropBox).LinNumber = rpItem.LinNumber And CType(ctlX, DropBox).ColNumber = rpItem.ColNumber Then
                            CType(ctlX, DropBox).RpItem = rpItem
                        End If
                    End If
                Next
            End If
        Next

    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudColumns.KeyPress, nudLines.KeyPress, lstMan.KeyPress, lstCnt.KeyPress, txtRpButton.KeyPress, txtRpTitle.KeyPress
        ' With the user's tab-on-Enter setting, Enter moves focus like Tab. Handled stops the key
        ' from being processed further.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter = True Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub Control_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRpButton.Validating, txtRpTitle.Validating
        If go_User.Setting_AutoCapitals = True Then
            ' This runs when the field loses focus, so the typed text is rewritten before OK reads
            ' it.
            CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

    Private Sub chkCo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCo.CheckedChanged
        chkCoName.Enabled = chkCo.Checked
        chkCoAccount.Enabled = chkCo.Checked
        chkCoAdministrator.Enabled = chkCo.Checked
        chkCoPhone.Enabled = chkCo.Checked
    End Sub

    ''' <summary>
    ''' The radio texts wrap onto these labels, so clicking the label's line selects its option.
    ''' </summary>
    Private Sub lblIncludeDeduction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIncludeDeduction.Click
        rdoIncludeDeduction.Checked = True
    End Sub

    Private Sub lblIncludePaid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIncludePaid.Click
        rdoIncludePaid.Checked = True
    End Sub

    Private Sub lblIncludeDeductionAndPaid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIncludeDeductionAndPaid.Click
        rdoIncludeDeductionAndPaid.Checked = True
    End Sub

    Private Sub chkEmAddress_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEmAddress.CheckedChanged
        If chkEmAddress.Checked = True Then
            ' An address needs all three lines, so the line count is fixed at the maximum while it
            ' is included.
            nudLines.Value = 3
            lblLines.Enabled = False
            nudLines.Enabled = False
        Else
            lblLines.Enabled = True
            nudLines.Enabled = True
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps the request from also reaching the parent form.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(modMain.fMain, "RpDN_Retirement_Setup")
    End Sub

End Class
