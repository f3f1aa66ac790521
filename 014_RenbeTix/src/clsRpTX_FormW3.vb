Option Explicit On

Public Class clsRpTX_FormW3

  Friend Structure W3Type
    Dim PrintControlNumber As Boolean
    Dim ControlNumber As String
    Dim KindOfPayer As Integer
    Dim TotalW2s As Integer
    Dim EstablishmentNumber As String
    Dim FEIN As String
    Dim CoName As String
    Dim CoAddress As Support.cAddress
    Dim OtherEIN As String
    Dim State As String
    Dim StateID As String
    Dim Contact As String
    Dim Telephone As String
    Dim Email As String
    Dim Fax As String
    Dim FedWages As Decimal
    Dim FedTax As Decimal
    Dim SSWages As Decimal
    Dim SSTax As Decimal
    Dim MedWages As Decimal
    Dim MedTax As Decimal
    Dim SSTips As Decimal
    Dim AllocatedTips As Decimal
    Dim EIC As Decimal
    Dim DependentCare As Decimal
    Dim NonQualPlans As Decimal
    Dim DeferredComp As Decimal
    Dim ThirdPartyUse As String
    Dim FedThirdParty As Decimal
    Dim StateWages As Decimal
    Dim StateTax As Decimal
    Dim LocalWages As Decimal
    Dim LocalTax As Decimal
  End Structure

  ''' <summary>
  ''' Holds a single W-3 for the whole class. Generate fills the totals and Generate_Final adds the
  ''' saved settings, and both must run before PrintPage reads it.
  ''' </summary>
  Private Shared mu_W3 As W3Type

  Public Shared Function GetSetting(ByVal as_Setting As String) As String

    ' A setting name not listed here leaves the return value unset, so the caller gets Nothing.
    Select Case as_Setting
      Case "Print Control Number" : GetSetting = go_Company.GetSetting("Report:TX_FormW3", "Print Control Number", "Yes")
      Case "Control Number"
        ' Pads the company Id on the left and keeps the last four characters, so Id 7 gives "0007"
        ' and Id 12345 gives "2345". This is only the default; a saved setting replaces it.
        Dim ls_ControlNumber As String = "0000" & CStr(go_Company.Id) : ls_ControlNumber = ls_ControlNumber.Substring(ls_ControlNumber.Length - 4)
        GetSetting = go_Company.GetSetting("Report:TX_FormW3", "Control Number", ls_ControlNumber)
      Case "Establishment Number" : GetSetting = go_Company.GetSetting("Report:TX_FormW3", "Establishment Number", "")
      Case "Other EIN" : GetSetting = go_Company.GetSetting("Report:TX_FormW3", "Other EIN", "")
      Case "For Use by Third-Party" : GetSetting = go_Company.GetSetting("Report:TX_FormW3", "For Use by Third-Party", "")
    End Select

  End Function

  Public Shared Function Setup() As Boolean

    Dim lo_Setup As New frmRpTX_FormW3_Setup, ll_Response As Boolean
    ' Returns True only when the dialog is closed with OK.
    lo_Setup.ShowDialog() : If lo_Setup.DialogResult = DialogResult.OK Then ll_Response = True Else ll_Response = False
    lo_Setup.Dispose()
    Return ll_Response

  End Function

#Region " Generate Data "
  Public Shared Sub ReSet()

    ' The report is always a single page.
    go_RpController.PrintAll = False
    go_RpController.PageNumber = 0
    go_RpController.TotalPages = 1

  End Sub

  Public Shared Sub Generate()

    ' Without permission, no totals are built and PrintPage prints only the no-permission heading.
    If go_Permissions.Checked(Support.cEnumB.UserPermission.ReportAll) Then go_RpController.PermissionOK = True Else go_RpController.EnableSetupButton = False : go_RpController.PermissionOK = False : Exit Sub

    Cursor.Current = Cursors.WaitCursor

    '##Start Main Generate

    mu_W3 = Nothing
    ' Setting mu_W3 to Nothing just above zeroes every total and clears every string. Without it,
    ' running Generate again would add onto the previous totals, because mu_W3 is shared.
    mu_W3.KindOfPayer = CInt(go_Company.GetSetting("Federal", "Company Type", "0"))
    mu_W3.FEIN = go_Company.GetSetting("Federal", "EIN", "")
    ' The flag is converted with CBool, so the stored value must be a number or True/False text,
    ' or the conversion throws.
    mu_W3.CoName = go_Company.Name : If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then mu_W3.CoName = go_Company.GetSetting("Identification", "Legal Name", "")
    mu_W3.CoAddress = go_Company.Address
    mu_W3.Contact = go_Company.GetSetting("Contact", "Name", "")
    mu_W3.Telephone = go_Company.GetSetting("Contact", "Telephone", "")
    mu_W3.Email = go_Company.GetSetting("Contact", "Email", "")
    mu_W3.Fax = go_Company.GetSetting("Contact", "Fax", "")
    Dim loCmd_State As New OleDb.OleDbCommand
    loCmd_State.Connection = go_Company.Connection
    loCmd_State.CommandText = "SELECT DISTINCT aCoDed.TaxState" & _
                              " FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy" & _
                              " WHERE aPy.Status = " & CInt(clsPY.cnEnum_Status.Active) & _
                              " AND (aCoDed.Anchor = " & CInt(clsCoDed.EnumAnchor.Tax_SWH) & _
                              " OR aCoDed.Anchor = " & CInt(clsCoDed.EnumAnchor.Tax_FUTA) & ")"
    Dim li_StateCount As Integer = 0 : Dim ls_State As String = "" : Dim lo_Rdr As OleDb.OleDbDataReader = loCmd_State.ExecuteReader
    ' Every row is read to get the count. ls_State holds only the last state read, which is used
    ' only when there is exactly one.
    While lo_Rdr.Read : li_StateCount += 1 : ls_State = CStr(lo_Rdr.Item("TaxState")) : End While : lo_Rdr.Close()
    ' The query is DISTINCT, so the count is the number of separate tax states. None leaves the
    ' state blank, one uses that state and its withholding account, and more than one prints "X"
    ' with no ID.
    Select Case li_StateCount
      Case 0 : mu_W3.State = "" : mu_W3.StateID = ""
      Case 1 : mu_W3.State = ls_State : mu_W3.StateID = clsCoState.GetAccountWH(ls_State)
        ' For NE, an ID longer than seven characters keeps only its last seven, so a 10-character
        ' ID loses its first three.
        If mu_W3.State = "NE" And mu_W3.StateID.Length > 7 Then mu_W3.StateID = mu_W3.StateID.Substring(mu_W3.StateID.Length - 7)
      Case Else : mu_W3.State = "X" : mu_W3.StateID = ""
    End Select

    Dim loW2Con As New clsRpTX_FormW2.W2ControllerType
    loW2Con.Identifier = Support.cEnumR.RpIdentifier.TX_FormW3

    Dim laItems As New ArrayList
    laItems = clsRpTX_FormW2.GetList(loW2Con)

    Dim ls_DefComp As String = "DEFGHS"

    '   Step through the list of employees and total
    Cursor.Current = Cursors.WaitCursor

    Dim li_Counter As Integer = 0
    ' The progress bar is updated before the counter is incremented, so it runs from 0 to Count -
    ' 1.
    fMain.ProgressStart("Generating Report", laItems.Count)
    For Each loItem As clsRpTX_FormW2.W2ListType In laItems
      fMain.ProgressUpdate(li_Counter, "") : li_Counter += 1
      '   Get the employee's W-2 data
      Dim lo_Emp As clsRpTX_FormW2.W2Type = clsRpTX_FormW2.GetData(loItem)

      '   Accumulate W-3 totals based on W-2 values
      If lo_Emp.IsPrimary Then
        mu_W3.FedWages = mu_W3.FedWages + lo_Emp.FedWages
        mu_W3.FedTax = mu_W3.FedTax + lo_Emp.FedTax
        mu_W3.SSWages = mu_W3.SSWages + lo_Emp.SSWages
        mu_W3.SSTax = mu_W3.SSTax + lo_Emp.SSTax
        mu_W3.MedWages = mu_W3.MedWages + lo_Emp.MedWages
        mu_W3.MedTax = mu_W3.MedTax + lo_Emp.MedTax
        mu_W3.SSTips = mu_W3.SSTips + lo_Emp.SSTips
        mu_W3.AllocatedTips = mu_W3.AllocatedTips + lo_Emp.AllocatedTips
        mu_W3.EIC = mu_W3.EIC + lo_Emp.EIC
        mu_W3.DependentCare = mu_W3.DependentCare + lo_Emp.DependentCare
        mu_W3.NonQualPlans = mu_W3.NonQualPlans + lo_Emp.NonQualPlans
        ' A blank code has to be skipped because IndexOf("") returns 0, which would count every
        ' empty Box 12 slot. Only the codes D, E, F, G, H and S add their amounts to deferred
        ' compensation.
        If lo_Emp.Box12aCode <> "" AndAlso ls_DefComp.IndexOf(lo_Emp.Box12aCode) >= 0 Then mu_W3.DeferredComp = mu_W3.DeferredComp + lo_Emp.Box12a
        If lo_Emp.Box12bCode <> "" AndAlso ls_DefComp.IndexOf(lo_Emp.Box12bCode) >= 0 Then mu_W3.DeferredComp = mu_W3.DeferredComp + lo_Emp.Box12b
        If lo_Emp.Box12cCode <> "" AndAlso ls_DefComp.IndexOf(lo_Emp.Box12cCode) >= 0 Then mu_W3.DeferredComp = mu_W3.DeferredComp + lo_Emp.Box12c
        If lo_Emp.Box12dCode <> "" AndAlso ls_DefComp.IndexOf(lo_Emp.Box12dCode) >= 0 Then mu_W3.DeferredComp = mu_W3.DeferredComp + lo_Emp.Box12d
        mu_W3.FedThirdParty = mu_W3.FedThirdParty + lo_Emp.Fed3rdParty
      End If
      mu_W3.StateWages = mu_W3.StateWages + (lo_Emp.State0Wages + lo_Emp.State1Wages)
      mu_W3.StateTax = mu_W3.StateTax + (lo_Emp.State0Tax + lo_Emp.State1Tax)
      mu_W3.LocalWages = mu_W3.LocalWages + (lo_Emp.Local0Wages + lo_Emp.Local1Wages)
      mu_W3.LocalTax = mu_W3.LocalTax + (lo_Emp.Local0Tax + lo_Emp.Local1Tax)

      ' Every list item is counted, including ones that are not primary, so this can be larger
      ' than the number of distinct employees.
      mu_W3.TotalW2s = mu_W3.TotalW2s + 1
    Next : fMain.ProgressEnd()

    '##End Main Generate

    Cursor.Current = Cursors.Default

  End Sub

  ''' <summary>
  ''' These fields are read here rather than in Generate, so changes made in Setup take effect
  ''' without rebuilding the totals.
  ''' </summary>
  Public Shared Sub Generate_Final()

    go_RpController.TotalPages = 1

    ' Only the exact text "Yes" turns on the control number; any other value turns it off.
    If GetSetting("Print Control Number") = "Yes" Then mu_W3.PrintControlNumber = True Else mu_W3.PrintControlNumber = False
    mu_W3.ControlNumber = GetSetting("Control Number")
    mu_W3.EstablishmentNumber = GetSetting("Establishment Number")
    mu_W3.ThirdPartyUse = GetSetting("For Use by Third-Party")
    mu_W3.OtherEIN = GetSetting("Other EIN")

  End Sub

#End Region

#Region " Print "
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    Dim lf_ColWidth As Single = 33.33333
    Dim lf_RowHeight As Single = 16.6667
    Dim lf_HalfRow As Single = 12.5

    '##Start Print Setup

    '       This part of the code is used by all reports.  It handles all
    '       option selected by users and decides whether the form should be drawn.

    If Not go_RpController.PermissionOK Then
      Dim li_NextRow As Single = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, li_NextRow) : Exit Sub
    End If

    Dim lo_Origin As System.Drawing.Point = New Point(CInt(go_RpController.PageLeft), CInt(go_RpController.PageTop))

    Dim lo_BodyFont As Font = go_RpController.BodyFont 'Set body font
    Dim lo_BodyBrush As New SolidBrush(Color.Black) 'Body brush color is black
    Dim lo_BodyHeight As Single = PArgs.Graphics.MeasureString("X", lo_BodyFont).Height 'Body Font line height
    lo_BodyBrush.Dispose()

    '   Note:
    '   There will be times when you don't want to print the form for the screen
    '   option, an example would be when you select several items and print to
    '   the screen.  Instead of having the form print off on the page, you may
    '   want to print some other report.
    '
    '   Other times, you may have two forms to print (i.e- blank and data from reports).
    '   When printing to the screen, you only want to print the form with the
    '   data from the report.

    '   If all item have been selected to print on the form reports
    '   print on to separte forms.
    If Not go_RpController.IsDisplayed And go_RpController.FormOption = Support.cEnumB.RpFormOption.AllSelected Then
      ' This prompt appears only when printing to a printer with AllSelected; answering No cancels
      ' the whole print job.
      If go_RpController.PagePause Then
        If MessageBox.Show("Are you ready to print?", "Print Form W-3", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
          go_RpController.PrintIsCanceled = True
          PArgs.Cancel = True
          Exit Sub 'Exit since we are canceling the report.
        End If
      End If
    End If

    '   Draw the form when printing to the screen or when the form is to be printed
    If go_RpController.IsDisplayed Then
      Forms.clsFormW3.DrawForm(PArgs.Graphics, lo_Origin, "2006")
    ElseIf go_RpController.FormOption = Support.cEnumB.RpFormOption.Selected Or go_RpController.FormOption = Support.cEnumB.RpFormOption.Blank Then
      ' AllSelected never draws the form, so only the data lands on the preprinted paper. Blank
      ' draws the form and skips the data.
      Forms.clsFormW3.DrawForm(PArgs.Graphics, lo_Origin, "2006")
    End If

    '##End Print Setup

    '   The following section is used to determine what portion of the data should be
    '   printed on the form.

    '   Fill in the data only if a form is being printed or if printing to the screen
    If go_RpController.IsDisplayed Or go_RpController.FormOption = Support.cEnumB.RpFormOption.Selected Then
      Fill_CopyA(PArgs.Graphics, lo_Origin)
    ElseIf go_RpController.FormOption = Support.cEnumB.RpFormOption.AllSelected Then
      '   If printing to plain paper alter the start position of
      '   print by the left/right (x) and up/down (y) values.
      lo_Origin.X = lo_Origin.X + go_RpController.LeftRight
      ' The left/right and up/down adjustments apply only in the AllSelected branch. The screen
      ' and Selected output always use the page origin unchanged.
      lo_Origin.Y = lo_Origin.Y + go_RpController.UpDown

      '   Fill in the data only if a form is being printed or if printing to the screen
      Fill_CopyA(PArgs.Graphics, lo_Origin)
    End If

    '   Should we print on more pages
    PArgs.HasMorePages = False

  End Sub

  Private Shared Sub Fill_CopyA(ByVal ao_Graphics As Graphics, ByVal ao_Offset As Point)

    Dim li_Idx As Integer
    Dim mcs_RowHt As Single = 16.66667 'The height of a row

    Dim lo_BodyFont As Font = go_RpController.BodyFont 'Set body font
    Dim lo_BodyBrush As New SolidBrush(Color.Black) 'Body brush color is black
    Dim ls_StringInc As String, lf_X As Single
    Dim lf_Y As Single, lf_LnHt As Single = ao_Graphics.MeasureString("X", lo_BodyFont).Height 'Body Font line height

    ' Sets the base point 25 right and 16 down from the origin. Rows below are that point plus
    ' mcs_RowHt times the row number plus 15.
    lf_X = CSng(ao_Offset.X + 25) : lf_Y = CSng(ao_Offset.Y + 41 - 25)

    With ao_Graphics
      If mu_W3.PrintControlNumber Then .DrawString(mu_W3.ControlNumber, lo_BodyFont, lo_BodyBrush, lf_X + 15, lf_Y + 15)
      '   Kind of Payer
      Select Case mu_W3.KindOfPayer
        ' Kinds of payer 0 to 3 each mark a different box. Any other value marks none.
        Case 0 : .DrawString("X", lo_BodyFont, lo_BodyBrush, lf_X + 110, lf_Y + 45)
        Case 1 : .DrawString("X", lo_BodyFont, lo_BodyBrush, lf_X + 210, lf_Y + 45)
        Case 2 : .DrawString("X", lo_BodyFont, lo_BodyBrush, lf_X + 160, lf_Y + 80)
        Case 3 : .DrawString("X", lo_BodyFont, lo_BodyBrush, lf_X + 270, lf_Y + 45)
      End Select

      '   Number of W-2 forms
      .DrawString(CStr(mu_W3.TotalW2s), lo_BodyFont, lo_BodyBrush, lf_X + 15, lf_Y + mcs_RowHt * 6 + 15)

      '   Establishment number
      .DrawString(mu_W3.EstablishmentNumber, lo_BodyFont, lo_BodyBrush, lf_X + 160 + 15, lf_Y + mcs_RowHt * 6 + 15)

      '   Employer Identification Numbers
      .DrawString(mu_W3.FEIN, lo_BodyFont, lo_BodyBrush, lf_X + 15, lf_Y + mcs_RowHt * 8 + 15)

      '   Company Name
      .DrawString(mu_W3.CoName, lo_BodyFont, lo_BodyBrush, lf_X + 15, lf_Y + mcs_RowHt * 10 + 15)

      '   Company Address
      For li_Idx = 0 To mu_W3.CoAddress.Lines.GetUpperBound(0)
        ' Only the first four address lines are drawn; any extra lines are skipped. Each line sits
        ' one font height below the one before it, starting at row 11 plus 10.
        Select Case li_Idx
          Case 0 : .DrawString(mu_W3.CoAddress.Lines(0), lo_BodyFont, lo_BodyBrush, lf_X + 15, lf_Y + (mcs_RowHt * 11) + 10 + lf_LnHt)
          Case 1 : .DrawString(mu_W3.CoAddress.Lines(1), lo_BodyFont, lo_BodyBrush, lf_X + 15, lf_Y + (mcs_RowHt * 11) + 10 + (lf_LnHt * 2))
          Case 2 : .DrawString(mu_W3.CoAddress.Lines(2), lo_BodyFont, lo_BodyBrush, lf_X + 15, lf_Y + (mcs_RowHt * 11) + 10 + (lf_LnHt * 3))
          Case 3 : .DrawString(mu_W3.CoAddress.Lines(3), lo_BodyFont, lo_BodyBrush, lf_X + 15, lf_Y + (mcs_RowHt * 11) + 10 + (lf_LnHt * 4))
        End Select
      Next

      .DrawString(mu_W3.OtherEIN, lo_BodyFont, lo_BodyBrush, lf_X + 15, lf_Y + mcs_RowHt * 18 + 15)

      '   State Information
      .DrawString(mu_W3.State, lo_BodyFont, lo_BodyBrush, lf_X + 15, lf_Y + mcs_RowHt * 20 + 15)
      .DrawString(mu_W3.StateID, lo_BodyFont, lo_BodyBrush, lf_X + 75, lf_Y + mcs_RowHt * 20 + 15)

      '   Federal Wages
      If mu_W3.FedWages <> 0 Then
        ' Amounts are right-aligned: the text starts at the column edge minus its measured width.
        ' A 60-wide string starts at X + 460 and ends at X + 520; tax columns end at 730.
        ls_StringInc = Format(mu_W3.FedWages, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 520 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 2 + 15)
      End If

      '   Federal Tax
      If mu_W3.FedTax <> 0 Then
        ls_StringInc = Format(mu_W3.FedTax, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 730 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 2 + 15)
      End If

      '   SS Wages
      If mu_W3.SSWages <> 0 Then
        ls_StringInc = Format(mu_W3.SSWages, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 520 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 4 + 15)
      End If

      '   SS Tax
      If mu_W3.SSTax <> 0 Then
        ls_StringInc = Format(mu_W3.SSTax, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 730 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 4 + 15)
      End If

      '   Med Wages
      If mu_W3.MedWages <> 0 Then
        ls_StringInc = Format(mu_W3.MedWages, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 520 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 6 + 15)
      End If

      '   Med Tax
      If mu_W3.MedTax <> 0 Then
        ls_StringInc = Format(mu_W3.MedTax, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 730 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 6 + 15)
      End If

      '   SS Tips
      If mu_W3.SSTips <> 0 Then
        ls_StringInc = Format(mu_W3.SSTips, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 520 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 8 + 15)
      End If

      '   Allocated Tips
      If mu_W3.AllocatedTips <> 0 Then
        ls_StringInc = Format(mu_W3.AllocatedTips, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 730 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 8 + 15)
      End If

      '   EIC
      If mu_W3.EIC <> 0 Then
        ls_StringInc = Format(mu_W3.EIC, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 520 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 10 + 15)
      End If

      '   Dependent Care
      If mu_W3.DependentCare <> 0 Then
        ls_StringInc = Format(mu_W3.DependentCare, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 730 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 10 + 15)
      End If

      '   Nonqualified Plans
      If mu_W3.NonQualPlans <> 0 Then
        ls_StringInc = Format(mu_W3.NonQualPlans, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 520 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 12 + 15)
      End If

      '   Deferred Comp
      If mu_W3.DeferredComp <> 0 Then
        ls_StringInc = Format(mu_W3.DeferredComp, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 730 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 12 + 15)
      End If

      '   Third party use
      .DrawString(mu_W3.ThirdPartyUse, lo_BodyFont, lo_BodyBrush, lf_X + 320 + 15, lf_Y + mcs_RowHt * 14 + 15)

      '   Federal 3rd-Party Sick Pay
      If mu_W3.FedThirdParty <> 0 Then
        ls_StringInc = Format(mu_W3.FedThirdParty, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 730 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 16 + 15)
      End If


      '   State wages
      If mu_W3.StateWages <> 0 Then
        ls_StringInc = Format(mu_W3.StateWages, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 520 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 20 + 15)
      End If

      '   State tax
      If mu_W3.StateTax <> 0 Then
        ls_StringInc = Format(mu_W3.StateTax, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 730 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 20 + 15)
      End If

      '   Local wages
      If mu_W3.LocalWages <> 0 Then
        ls_StringInc = Format(mu_W3.LocalWages, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 520 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 22 + 15)
      End If

      '   Local tax
      If mu_W3.LocalTax <> 0 Then
        ls_StringInc = Format(mu_W3.LocalTax, "0.00") : .DrawString(ls_StringInc, lo_BodyFont, lo_BodyBrush, lf_X + 730 - .MeasureString(ls_StringInc, lo_BodyFont).Width, lf_Y + mcs_RowHt * 22 + 15)
      End If

      '   Contact
      .DrawString(mu_W3.Contact, lo_BodyFont, lo_BodyBrush, lf_X + 15, lf_Y + mcs_RowHt * 24 + 15)

      '   Telephone
      .DrawString(mu_W3.Telephone, lo_BodyFont, lo_BodyBrush, lf_X + 320 + 15, lf_Y + mcs_RowHt * 24 + 15)

      '   Email
      .DrawString(mu_W3.Email, lo_BodyFont, lo_BodyBrush, lf_X + 15, lf_Y + mcs_RowHt * 26 + 15)

      '   Fax
      .DrawString(mu_W3.Fax, lo_BodyFont, lo_BodyBrush, lf_X + 320 + 15, lf_Y + mcs_RowHt * 26 + 15)
    End With
    lo_BodyBrush.Dispose()

  End Sub

#End Region

End Class
