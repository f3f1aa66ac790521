' Prints a setup report for one employee through the page-printing callback. The report has two
' side-by-side columns, and each can run over several pages. Generate must run first: it loads the
' employee named by the report controller's item id into the shared field and records on the
' controller whether that employee's group may be shown. PrintPage is then called once per page
' and reads that shared employee. It keeps its place between calls only through the controller's
' family and index counters: one pair for the left column and one for the right. A page asks for
' another whenever either column stops early because it has come near the bottom margin.
Imports RenbeTix.Support

Public Class clsRpOT_EmSetup

  ''' <summary>
  ''' Holds the employee loaded by Generate, which every later PrintPage call reads. Being shared,
  ''' it holds only the employee from the most recent Generate, and it is Nothing until Generate has
  ''' run once.
  ''' </summary>
  Private Shared mo_Em As clsEm

#Region "Public - Shared Methods"

  ''' <summary>
  ''' Loads the employee and stores the permission result on the controller instead of returning it.
  ''' Each PrintPage call can then decide whether to print the data or only a no-permission notice.
  ''' The check needs the loaded employee's group, so the load has to come first.
  ''' </summary>
  Public Shared Sub Generate()
    'create instances of the objects needed
    mo_Em = New clsEm(go_RpController.IdItem, True)

    'check permission before running report
    If Not clsCMain.IsPermissionGranted(go_Permissions, mo_Em.Group, cEnumB.UserPermission.Employee) Then
      ' mo_Em stays loaded even when permission is refused, but PrintPage returns before reading
      ' any of its fields in that case.
      go_RpController.PermissionOK = False
      Exit Sub
    Else
      go_RpController.PermissionOK = True
    End If
  End Sub

  ''' <summary>
  ''' Draws one page and leaves on the controller where the next page must resume. Left column
  ''' families are 0 (personal and job-default details), 1 (incomes), 2 (direct deposits), 3 (leave)
  ''' and 4 (education and training). Right column families are 0 (employment, pay and retirement
  ''' details), 1 (tax status) and 2 (taxes and deductions). Each list family counts its printed
  ''' items in PrintIndexA or PrintIndexB, so a later page skips those items and continues with the
  ''' next one.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As Drawing.Printing.PrintPageEventArgs)
    ' initialize all vars
    Dim f_Body As Font
    Dim br_Body As Brush
    Dim fnt_Head As Font
    Dim i_Loop As Integer
    Dim i_Index As Integer
    Dim bo_PrintTitle As Boolean
    ' Eleven x positions, indexes 0 to 10, set from the left margin and the scale factor below.
    Dim r_Col(10) As Single
    Dim y As Single
    Dim y_Header As Single
    Dim r_ColP0 As Single
    Dim r_Width As Single
    Dim s_Text As String

    Dim o_DD As clsEmDD
    Dim o_Ded As clsEmDed
    Dim o_Inc As clsEmInc
    Dim o_Ed As clsEmEd
    Dim o_Lv As clsEmLv
    Dim o_Job As clsCoJob
    Dim o_StateInfo As clsSpStateTaxInfo
    Dim o_CkAct As Check.cCkAct
    Dim o_Cs As clsCoCustom


    'check permision before running report
    If Not go_RpController.PermissionOK Then
      ' Without permission the page gets only the standard heading and a notice. HasMorePages is
      ' not set on this path.
      y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
      clsRpSupport.NoPermission(PArgs, y)
      Exit Sub
    End If

    'define vars for body formating
    fnt_Head = go_RpController.HeadingFont
    f_Body = go_RpController.BodyFont
    br_Body = New SolidBrush(Color.Black)
    ' Scale factor for every column offset. The layout is designed for a 750-unit page width and
    ' only shrinks for narrower pages, never widens. Example: PageWidth 600 gives 0.8, which puts
    ' column 1 at 12 units past the left margin. PageWidth 900 gives 1.2, which is capped to 1.
    r_ColP0 = go_RpController.PageWidth / 750
    If r_ColP0 > 1 Then r_ColP0 = 1

    'initialize columns
    r_Col(0) = go_RpController.PageLeft
    r_Col(1) = r_Col(0) + 15 * r_ColP0
    r_Col(2) = r_Col(1) + 160 * r_ColP0
    r_Col(3) = r_Col(2) + 170 * r_ColP0
    r_Col(4) = r_Col(1) + 100 * r_ColP0
    r_Col(6) = r_Col(3) + 30 * r_ColP0
    r_Col(7) = r_Col(6) + 15 * r_ColP0
    r_Col(8) = r_Col(7) + 15 * r_ColP0
    r_Col(9) = r_Col(8) + 145 * r_ColP0
    r_Col(10) = r_Col(9) + 200 * r_ColP0

    'count the page
    go_RpController.PageNumber += 1
    If go_RpController.MeasurePages Then
      go_RpController.TotalPages += 1
      go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
    End If

    'print heading and continue
    y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, "Employee Setup", mo_Em.Name.FormattedAs(cEnum.FormatName.FirstMiddleLast))
    ' Both columns start one heading-font line below the heading. y_Header keeps that position so
    ' the right column can rewind to it after the left column has moved y down.
    y_Header = y + fnt_Head.GetHeight(PArgs.Graphics)

    'let loop know if more pages will be needed to complete the report
    PArgs.HasMorePages = False

    ' Personal and job-default details have no page-break check. They print whole, once, on the
    ' first page, and then the left column moves to family 1 within the same call.
    If go_RpController.PrintFamilyA = 0 Then
      y = y_Header
      'name and address
      s_Text = mo_Em.Name.FormattedAs(cEnum.FormatName.Simple01)
      ' The name heads the block in the heading font, and each address line below it is indented
      ' to column 1.
      PArgs.Graphics.DrawString(s_Text, fnt_Head, br_Body, r_Col(0), y)
      ' Draws one body line per address line, from index 0 to the array's upper bound.
      For i_Loop = 0 To mo_Em.Address.Lines.GetUpperBound(0)
        y += f_Body.GetHeight(PArgs.Graphics)
        s_Text = mo_Em.Address.Lines(i_Loop)
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(1), y)
      Next
      'id#
      y += fnt_Head.GetHeight(PArgs.Graphics) * 2
      s_Text = "Id Number:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
      s_Text = mo_Em.Id
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

      'user
      If CInt(go_Program.GetSetting("Program", "Authorization", "0")) = 3 Then
        y += fnt_Head.GetHeight(PArgs.Graphics)
        s_Text = "User:"
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
        ' Looks up the user name by the employee's user id through the program connection and
        ' formats it with the company's name format.
        s_Text = Common.cUser.GetName(go_Program.Connection, mo_Em.IdUser, go_Company.NameFormat)
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)
      End If

      'status
      y += fnt_Head.GetHeight(PArgs.Graphics)
      s_Text = "Status:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
      s_Text = cGenB.StatusAsString(mo_Em.Status)
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

      'employee#
      y += f_Body.GetHeight(PArgs.Graphics) * 2
      s_Text = "Employee Number:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
      s_Text = mo_Em.EmNumber
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

      'Social Security
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Social Security:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
      s_Text = mo_Em.SSAN
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

      ' date of birth
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Birth Date:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
      ' #1/1/1753# serves as the no-date value here and throughout the report, and it prints as an
      ' empty string instead of a date.
      If mo_Em.DateOfBirth = #1/1/1753# Then
        s_Text = ""
      Else
        s_Text = Format(mo_Em.DateOfBirth, go_Company.DateFormat)
      End If
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

      ' gender
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Sex:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
      s_Text = cGenB.SexAsString(mo_Em.Sex)
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

      ' race 
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Race:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
      s_Text = mo_Em.Race
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

      ' home telephone 
      y += f_Body.GetHeight(PArgs.Graphics) * 2
      s_Text = "Home Telephone:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
      s_Text = mo_Em.HomePhone
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

      ' Spouse's Name 
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Spouse's Name:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
      s_Text = mo_Em.SpouseName
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

      ' Emergency telephone 
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Emergency Telephone:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
      s_Text = mo_Em.EmergencyPhone
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

      ' Contact Name 
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Contact Name:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
      s_Text = mo_Em.ContactName
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

      ' Mobile Telephone 
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Mobile Telephone:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
      s_Text = mo_Em.MobilePhone
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

      ' Email Address 
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Email Address:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
      s_Text = mo_Em.EMailAddress
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

      'Custom
      If go_Program.Feature(cEnumB.ProgramFeature.Custom) Then
        If Not mo_Em.CustomAvailable Then
          mo_Em.GetCustom()
        End If

        'custom 0
        y += f_Body.GetHeight(PArgs.Graphics) * 2
        o_Cs = New clsCoCustom(cEnumB.EmRc.Employee, 0)
        PArgs.Graphics.DrawString((o_Cs.Title & ":"), f_Body, br_Body, r_Col(0), y)
        PArgs.Graphics.DrawString(mo_Em.Custom0, f_Body, br_Body, r_Col(2), y)

        'custom 1
        y += f_Body.GetHeight(PArgs.Graphics)
        o_Cs = New clsCoCustom(cEnumB.EmRc.Employee, 1)
        PArgs.Graphics.DrawString((o_Cs.Title & ":"), f_Body, br_Body, r_Col(0), y)
        PArgs.Graphics.DrawString(mo_Em.Custom1, f_Body, br_Body, r_Col(2), y)

        'custom 2
        y += f_Body.GetHeight(PArgs.Graphics)
        o_Cs = New clsCoCustom(cEnumB.EmRc.Employee, 2)
        PArgs.Graphics.DrawString((o_Cs.Title & ":"), f_Body, br_Body, r_Col(0), y)
        PArgs.Graphics.DrawString(mo_Em.Custom2, f_Body, br_Body, r_Col(2), y)

        'custom 3
        y += f_Body.GetHeight(PArgs.Graphics)
        o_Cs = New clsCoCustom(cEnumB.EmRc.Employee, 3)
        PArgs.Graphics.DrawString((o_Cs.Title & ":"), f_Body, br_Body, r_Col(0), y)
        PArgs.Graphics.DrawString(mo_Em.Custom3, f_Body, br_Body, r_Col(2), y)

        'custom 4
        y += f_Body.GetHeight(PArgs.Graphics)
        o_Cs = New clsCoCustom(cEnumB.EmRc.Employee, 4)
        PArgs.Graphics.DrawString((o_Cs.Title & ":"), f_Body, br_Body, r_Col(0), y)
        PArgs.Graphics.DrawString(mo_Em.Custom4, f_Body, br_Body, r_Col(2), y)

        'custom 5
        y += f_Body.GetHeight(PArgs.Graphics)
        o_Cs = New clsCoCustom(cEnumB.EmRc.Employee, 5)
        PArgs.Graphics.DrawString((o_Cs.Title & ":"), f_Body, br_Body, r_Col(0), y)
        PArgs.Graphics.DrawString(mo_Em.Custom5, f_Body, br_Body, r_Col(2), y)

        'custom 6
        y += f_Body.GetHeight(PArgs.Graphics)
        o_Cs = New clsCoCustom(cEnumB.EmRc.Employee, 6)
        PArgs.Graphics.DrawString((o_Cs.Title & ":"), f_Body, br_Body, r_Col(0), y)
        PArgs.Graphics.DrawString(mo_Em.Custom6, f_Body, br_Body, r_Col(2), y)

        'custom 7
        y += f_Body.GetHeight(PArgs.Graphics)
        o_Cs = New clsCoCustom(cEnumB.EmRc.Employee, 7)
        PArgs.Graphics.DrawString((o_Cs.Title & ":"), f_Body, br_Body, r_Col(0), y)
        PArgs.Graphics.DrawString(mo_Em.Custom7, f_Body, br_Body, r_Col(2), y)
      End If

      ' With the Jobs feature on, department, position, class and category titles are each looked
      ' up by building a clsCoJob from the employee's stored id and the matching job type.
      If go_Program.Feature(cEnumB.ProgramFeature.Jobs) Then
        'department
        y += f_Body.GetHeight(PArgs.Graphics) * 2
        s_Text = "Default Department:"
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
        o_Job = New clsCoJob(mo_Em.IdDp, cEnum.JobType.Department)
        s_Text = o_Job.Title
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

        ' job pay by
        y += f_Body.GetHeight(PArgs.Graphics)
        s_Text = "Pay by Job:"
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
        If mo_Em.PayByJob Then s_Text = "Yes" Else s_Text = "No"
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

        'position
        y += f_Body.GetHeight(PArgs.Graphics)
        s_Text = "Default Job Code:"
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
        o_Job = New clsCoJob(mo_Em.IdJ1, cEnum.JobType.Position)
        s_Text = o_Job.Title
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

        'class
        y += f_Body.GetHeight(PArgs.Graphics)
        s_Text = "Default Job Class:"
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
        o_Job = New clsCoJob(mo_Em.IdJ2, cEnum.JobType.Class)
        s_Text = o_Job.Title
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)

        y += f_Body.GetHeight(PArgs.Graphics)
        s_Text = "Default Job Category:"
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(0), y)
        o_Job = New clsCoJob(mo_Em.IdJ3, cEnum.JobType.Category)
        s_Text = o_Job.Title
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(2), y)
      End If

      'advance to next family
      go_RpController.PrintFamilyA += 1
    End If

    ' Incomes print in list order and can resume on a later page. i_Index is each item's 1-based
    ' position and PrintIndexA is the count already printed, so only items whose position is above
    ' that count are drawn. Example: with 30 incomes and a break after item 18, PrintIndexA is 18,
    ' so the next page skips items 1 to 18 and starts at 19. The Incomes title is drawn again on
    ' each continuation page.
    If go_RpController.PrintFamilyA = 1 Then
      ' title
      y += f_Body.GetHeight(PArgs.Graphics) * 2
      s_Text = "Incomes"
      PArgs.Graphics.DrawString(s_Text, fnt_Head, br_Body, r_Col(0), y)

      ' print inc
      i_Index = 0
      bo_PrintTitle = True
      For Each o_Inc In mo_Em.IncAL
        i_Index += 1
        If go_RpController.PrintIndexA < i_Index Then
          y += f_Body.GetHeight(PArgs.Graphics)
          s_Text = o_Inc.Title
          PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(1), y)
          ' Hours, prorated miles, prorated percent and units show the rate with two to six
          ' decimals, so 12.5 prints as 12.50 and 0.123456 stays 0.123456. Every other calculation
          ' shows the basis with exactly two decimals.
          Select Case o_Inc.Calculation
            Case cEnum.IncCalculation.Hours, cEnum.IncCalculation.MilesProrated, cEnum.IncCalculation.PercProrated, cEnum.IncCalculation.Units ' rate
              ' A magnitude below 0.000001 is written back as exactly 0 on the income item itself
              ' before formatting. Printing therefore changes the loaded employee data.
              If Math.Abs(o_Inc.Rate) < 0.000001D Then o_Inc.Rate = 0
              s_Text = Format(o_Inc.Rate, "0.00####")
            Case Else
              If Math.Abs(o_Inc.Basis) < 0.000001D Then o_Inc.Basis = 0
              s_Text = Format(o_Inc.Basis, "0.00")
          End Select
          ' Right-aligns the amount by subtracting its measured width from column 3's x.
          r_Width = PArgs.Graphics.MeasureString(s_Text, f_Body).Width
          PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, (r_Col(3) - r_Width), y)

          go_RpController.PrintIndexA += 1
          ' A break is taken once the row lies within 75 units of PageBottom, but only if items
          ' remain. If the last item lands there, the list counts as finished, and the next family
          ' may still print below it on this page.
          If y > (go_RpController.PageBottom - 75) AndAlso i_Index < mo_Em.IncAL.Count Then
            PArgs.HasMorePages = True
            bo_PrintTitle = False
            Exit For
          End If
        End If
      Next
      ' bo_PrintTitle is still True only when the loop reached the end of the list. Only then does
      ' the family advance and the index reset to 0. After a break both stay as they are, and the
      ' later left-column families wait because their family number has not been reached.
      If bo_PrintTitle Then
        go_RpController.PrintFamilyA += 1
        go_RpController.PrintIndexA = 0
      End If
    End If

    ' Direct deposits follow the same resume-and-break pattern as incomes. An empty list moves
    ' straight to family 3 in the ElseIf below, without printing its title.
    If go_RpController.PrintFamilyA = 2 AndAlso mo_Em.DDAL.Count > 0 Then
      ' title
      y += f_Body.GetHeight(PArgs.Graphics) * 2
      s_Text = "Direct Deposit"
      PArgs.Graphics.DrawString(s_Text, fnt_Head, br_Body, r_Col(0), y)

      ' print direct deposits
      i_Index = 0
      bo_PrintTitle = True
      For Each o_DD In mo_Em.DDAL
        i_Index += 1
        If go_RpController.PrintIndexA < i_Index Then
          y += f_Body.GetHeight(PArgs.Graphics)
          ' With TechSupport on, the bank entry is prefixed by the item's list position and a
          ' dash.
          If go_Program.TechSupport Then
            s_Text = CType(o_DD, clsEmDD).ListPosition & "-" & CType(o_DD, clsEmDD).BankACH
          Else
            s_Text = CType(o_DD, clsEmDD).BankACH
          End If
          PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(1), y)
          s_Text = CType(o_DD, clsEmDD).Account
          PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(4), y)
          ' A rate of exactly -1 prints as BALANCE. Any other rate prints with two decimals.
          If CType(o_DD, clsEmDD).Rate = -1 Then
            s_Text = "BALANCE"
          Else
            s_Text = Format(CType(o_DD, clsEmDD).Rate, "0.00")
          End If
          r_Width = PArgs.Graphics.MeasureString(s_Text, f_Body).Width
          PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, (r_Col(3) - r_Width), y)

          go_RpController.PrintIndexA += 1
          If y > (go_RpController.PageBottom - 75) AndAlso i_Index < mo_Em.DDAL.Count Then
            PArgs.HasMorePages = True
            bo_PrintTitle = False
            Exit For
          End If
        End If
      Next
      If bo_PrintTitle Then
        go_RpController.PrintFamilyA += 1
        go_RpController.PrintIndexA = 0
      End If

    ElseIf go_RpController.PrintFamilyA = 2 Then
      go_RpController.PrintFamilyA += 1
    End If

    ' Leave items use the same two-to-six-decimal format and near-zero snap as income rates, and
    ' that snap writes into the item. An empty list just moves on to family 4.
    If go_RpController.PrintFamilyA = 3 AndAlso mo_Em.LvAL.Count > 0 Then
      ' title
      y += f_Body.GetHeight(PArgs.Graphics) * 2
      s_Text = "Leave"
      PArgs.Graphics.DrawString(s_Text, fnt_Head, br_Body, r_Col(0), y)

      ' print leave
      i_Index = 0
      bo_PrintTitle = True
      For Each o_Lv In mo_Em.LvAL
        i_Index += 1
        If go_RpController.PrintIndexA < i_Index Then
          y += f_Body.GetHeight(PArgs.Graphics)
          s_Text = o_Lv.Title
          PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(1), y)
          If Math.Abs(CType(o_Lv, clsEmLv).Rate) < 0.000001D Then CType(o_Lv, clsEmLv).Rate = 0
          s_Text = Format(CType(o_Lv, clsEmLv).Rate, "0.00####")
          r_Width = PArgs.Graphics.MeasureString(s_Text, f_Body).Width
          PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, (r_Col(3) - r_Width), y)

          go_RpController.PrintIndexA += 1
          If y > (go_RpController.PageBottom - 75) AndAlso i_Index < mo_Em.LvAL.Count Then
            PArgs.HasMorePages = True
            bo_PrintTitle = False
            Exit For
          End If
        End If
      Next
      If bo_PrintTitle Then
        go_RpController.PrintFamilyA += 1
        go_RpController.PrintIndexA = 0
      End If

    ElseIf go_RpController.PrintFamilyA = 3 Then
      go_RpController.PrintFamilyA += 1
    End If

    ' Education and training is the last left-column family. Each course shows its completion date
    ' right-aligned at column 3, and the date is blank for the no-date value. Finishing moves
    ' PrintFamilyA to 5, which no block matches, so later pages leave the left column empty while
    ' the right column finishes.
    If go_RpController.PrintFamilyA = 4 AndAlso mo_Em.EdAL.Count > 0 Then
      ' title
      y += f_Body.GetHeight(PArgs.Graphics) * 2
      s_Text = "Education and Training"
      PArgs.Graphics.DrawString(s_Text, fnt_Head, br_Body, r_Col(0), y)

      ' print Education and Training
      i_Index = 0
      bo_PrintTitle = True
      For Each o_Ed In mo_Em.EdAL
        i_Index += 1
        If go_RpController.PrintIndexA < i_Index Then
          y += f_Body.GetHeight(PArgs.Graphics)
          s_Text = CType(o_Ed, clsEmEd).Course
          PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(1), y)
          If CType(o_Ed, clsEmEd).DateComplete = #1/1/1753# Then
            s_Text = ""
          Else
            s_Text = Format(CType(o_Ed, clsEmEd).DateComplete, go_Company.DateFormat)
          End If
          r_Width = PArgs.Graphics.MeasureString(s_Text, f_Body).Width
          PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, (r_Col(3) - r_Width), y)

          go_RpController.PrintIndexA += 1
          If y > (go_RpController.PageBottom - 75) AndAlso i_Index < mo_Em.EdAL.Count Then
            PArgs.HasMorePages = True
            bo_PrintTitle = False
            Exit For
          End If
        End If
      Next
      If bo_PrintTitle Then
        go_RpController.PrintFamilyA += 1
      End If

    End If

    ' The right column restarts at y_Header on every page, no matter how far down the left column
    ' reached.
    y = y_Header
    ' Employment flags, dates, pay and retirement details print once, whole and without a
    ' page-break check. The right column then moves to family 1 in the same call.
    If go_RpController.PrintFamilyB = 0 Then
      y = y_Header
      s_Text = "Job Title:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      s_Text = mo_Em.JobTitle
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Badge Number:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      s_Text = mo_Em.Badge
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      ' statutory employee
      y += f_Body.GetHeight(PArgs.Graphics) * 2
      s_Text = "Statutory Employee:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      ' Yes/No flags are bits of Switches tested by cGen.BitCheck. Bit 4 is statutory employee, 3
      ' corporate officer, 6 seasonal and 5 family member. Further down, bits 0, 1 and 2 are
      ' federal, state and local withholding.
      If cGen.BitCheck(mo_Em.Switches, 4) Then s_Text = "Yes" Else s_Text = "No"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      ' corporate officer
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Corporate Officer:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      If cGen.BitCheck(mo_Em.Switches, 3) Then s_Text = "Yes" Else s_Text = "No"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      ' seasonal worker
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Seasonal Employee:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      If cGen.BitCheck(mo_Em.Switches, 6) Then s_Text = "Yes" Else s_Text = "No"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      'family member working for company
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Family Member:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      If cGen.BitCheck(mo_Em.Switches, 5) Then s_Text = "Yes" Else s_Text = "No"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      ' date hired
      y += f_Body.GetHeight(PArgs.Graphics) * 2
      s_Text = "Date Hired:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      If mo_Em.DateHired = #1/1/1753# Then
        s_Text = ""
      Else
        s_Text = Format(mo_Em.DateHired, go_Company.DateFormat)
      End If
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      ' date rehired 
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Date Rehired:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      If mo_Em.DateRehired = #1/1/1753# Then
        s_Text = ""
      Else
        s_Text = Format(mo_Em.DateRehired, go_Company.DateFormat)
      End If
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      ' evaluation date 
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Evaluation Date:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      If mo_Em.DateEval = #1/1/1753# Then
        s_Text = ""
      Else
        s_Text = Format(mo_Em.DateEval, go_Company.DateFormat)
      End If
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      ' last raise date  
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Last Raise Date:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      If mo_Em.DateRaise = #1/1/1753# Then
        s_Text = ""
      Else
        s_Text = Format(mo_Em.DateRaise, go_Company.DateFormat)
      End If
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      ' terminated 
      If mo_Em.IsTerminated Then
        y += f_Body.GetHeight(PArgs.Graphics) * 2
        s_Text = "Terminated"
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)

        ' termination date
        y += f_Body.GetHeight(PArgs.Graphics)
        s_Text = "Termination Date:"
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(7), y)
        If mo_Em.DateTerminated = #1/1/1753# Then
          s_Text = ""
        Else
          s_Text = Format(mo_Em.DateTerminated, go_Company.DateFormat)
        End If
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

        ' reason
        y += f_Body.GetHeight(PArgs.Graphics)
        s_Text = "Reason:"
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(7), y)
        s_Text = mo_Em.TerminationReason
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)
      End If

      ' monthly employment  
      y += f_Body.GetHeight(PArgs.Graphics) * 2
      s_Text = "Monthly Employment:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      ' MonthlyEmployment holds the mode in bit 0, where a set bit means Automatic, and one flag
      ' per month in bits 1 to 12.
      If cGen.BitCheck(mo_Em.MonthlyEmployment, 0) Then s_Text = "Automatic" Else s_Text = "Manual"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      y += f_Body.GetHeight(PArgs.Graphics)
      ' Every month cell is as wide as a measured "X", so the month letters and the Y/N flags
      ' below them share one grid. Example: if X is 7 units wide, month 1 is drawn at column 9 and
      ' month 12 at column 9 plus 77.
      r_Width = PArgs.Graphics.MeasureString("X", f_Body).Width
      For i_Loop = 1 To 12
        Select Case i_Loop
          Case 1 'January
            s_Text = "J"
          Case 2 'February
            s_Text = "F"
          Case 3 'March
            s_Text = "M"
          Case 4
            s_Text = "A"
          Case 5
            s_Text = "M"
          Case 6
            s_Text = "J"
          Case 7
            s_Text = "J"
          Case 8
            s_Text = "A"
          Case 9
            s_Text = "S"
          Case 10
            s_Text = "O"
          Case 11
            s_Text = "N"
          Case 12
            s_Text = "D"
        End Select
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, (r_Col(9) + (i_Loop - 1) * r_Width), y)
      Next


      y += f_Body.GetHeight(PArgs.Graphics)
      ' Month i reads bit i, so January is bit 1 and December is bit 12, matching the letter row
      ' above.
      For i_Loop = 1 To 12
        If cGen.BitCheck(mo_Em.MonthlyEmployment, i_Loop) Then s_Text = "Y" Else s_Text = "N"
        PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, (r_Col(9) + (i_Loop - 1) * r_Width), y)
      Next

      ' Pay Frequency
      y += f_Body.GetHeight(PArgs.Graphics) * 2
      s_Text = "Pay Frequency"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      s_Text = cGenB.FrequencyAsString(mo_Em.Frequency)
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      'account to pay from
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Pay From:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      ' Loads the pay-from account title through a cCkAct built from the company connection and
      ' the employee's account id.
      o_CkAct = New Check.cCkAct(go_Company.Connection, mo_Em.IdCkAct)
      s_Text = o_CkAct.Title
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      'check memo 
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Check Memo:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      s_Text = mo_Em.CkMemo
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      ' withhold federal 
      y += f_Body.GetHeight(PArgs.Graphics) * 2
      s_Text = "Withhold Federal:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      If cGen.BitCheck(mo_Em.Switches, 0) Then s_Text = "Yes" Else s_Text = "No"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      ' withhold state 
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Withhold State:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      If cGen.BitCheck(mo_Em.Switches, 1) Then s_Text = "Yes" Else s_Text = "No"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      ' withhold local
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Withhold Local:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(6), y)
      If cGen.BitCheck(mo_Em.Switches, 2) Then s_Text = "Yes" Else s_Text = "No"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

      ' retirement plan
      y += f_Body.GetHeight(PArgs.Graphics) * 2
      s_Text = "Retirement Plan"
      PArgs.Graphics.DrawString(s_Text, fnt_Head, br_Body, r_Col(6), y)
      ' account no 
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Account No:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(7), y)
      s_Text = mo_Em.RetireAccount
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)
      ' eligibility date
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Eligibility Date:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(7), y)
      If mo_Em.RetireDateEligible = #1/1/1753# Then
        s_Text = ""
      Else
        s_Text = Format(mo_Em.RetireDateEligible, go_Company.DateFormat)
      End If
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)
      'enrollment date 
      y += f_Body.GetHeight(PArgs.Graphics)
      s_Text = "Enrollment Date:"
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(7), y)
      If mo_Em.RetireDateEnrollment = #1/1/1753# Then
        s_Text = ""
      Else
        s_Text = Format(mo_Em.RetireDateEnrollment, go_Company.DateFormat)
      End If
      PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)
      ' Set to 1 directly once the whole block is drawn, so this block never repeats on a later
      ' page.
      go_RpController.PrintFamilyB = 1
    End If

    ' Tax status walks the whole deduction list, but only Federal- and State-anchored entries
    ' print anything. PrintIndexB still counts every entry, so it stays a position in DedAL when
    ' the list resumes.
    If go_RpController.PrintFamilyB = 1 Then
      y += f_Body.GetHeight(PArgs.Graphics) * 2

      s_Text = "Tax Status"
      PArgs.Graphics.DrawString(s_Text, fnt_Head, br_Body, r_Col(6), y)

      ' print tax status
      i_Index = 0
      bo_PrintTitle = True
      For Each o_Ded In mo_Em.DedAL
        i_Index += 1
        If go_RpController.PrintIndexB < i_Index Then
          If CType(o_Ded, clsEmDed).Anchor = cEnum.DedAnchor.Federal Then
            y += f_Body.GetHeight(PArgs.Graphics)
            s_Text = "Federal"
            PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(7), y)

            y += f_Body.GetHeight(PArgs.Graphics)
            s_Text = "Filing Status"
            PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(8), y)
            ' Federal filing status shows Married only when MaritalStatus is 1. Every other value
            ' prints Single.
            If CType(o_Ded, clsEmDed).MaritalStatus = 1 Then s_Text = "Married" Else s_Text = "Single"
            PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)

            y += f_Body.GetHeight(PArgs.Graphics)
            s_Text = "Exemptions"
            PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(8), y)
            s_Text = CType(o_Ded, clsEmDed).ExemptionsA
            PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)
          End If

          If CType(o_Ded, clsEmDed).Anchor = cEnum.DedAnchor.State Then
            y += f_Body.GetHeight(PArgs.Graphics)
            ' State details come from clsSpStateTaxInfo for the entry's state code. The status row
            ' prints only when that state has marital statuses, and each exemption row prints only
            ' when the state defines it, using the state's own label.
            o_StateInfo = New clsSpStateTaxInfo(CType(o_Ded, clsEmDed).TaxState)
            s_Text = o_StateInfo.StateName
            PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(7), y)

            If o_StateInfo.MaritalStatusCount > 0 Then
              y += f_Body.GetHeight(PArgs.Graphics)
              s_Text = "Status"
              ' For the state code MD the row is labelled County:, but it still shows the state's
              ' marital-status text for the stored value.
              If CType(o_Ded, clsEmDed).TaxState = "MD" Then
                s_Text = "County:"
              End If
              PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(8), y)
              s_Text = o_StateInfo.MaritalStatusText(CType(o_Ded, clsEmDed).MaritalStatus)
              PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)
            End If

            If o_StateInfo.IsExemptionsA Then
              y += f_Body.GetHeight(PArgs.Graphics)
              s_Text = o_StateInfo.ExemptionsAText
              PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(8), y)
              s_Text = CType(o_Ded, clsEmDed).ExemptionsA
              PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)
            End If

            If o_StateInfo.IsExemptionsB Then
              y += f_Body.GetHeight(PArgs.Graphics)
              s_Text = o_StateInfo.ExemptionsBtext
              PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(8), y)
              s_Text = CType(o_Ded, clsEmDed).ExemptionsB
              PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(9), y)
            End If
          End If

          go_RpController.PrintIndexB += 1
          If y > (go_RpController.PageBottom - 75) Then
            PArgs.HasMorePages = True
            bo_PrintTitle = False
            Exit For
          End If
        End If
      Next

      ' Only a completed pass moves on to family 2 and resets PrintIndexB, which the deduction
      ' list then reuses from zero.
      If bo_PrintTitle Then
        go_RpController.PrintFamilyB += 1
        go_RpController.PrintIndexB = 0
      End If
    End If

    ' Lists every deduction with its amount right-aligned at column 10. This is the last
    ' right-column family; finishing it moves PrintFamilyB to 3, which no block matches.
    If go_RpController.PrintFamilyB = 2 Then
      ' title
      y += f_Body.GetHeight(PArgs.Graphics) * 2
      s_Text = "Taxes and Deductions"
      PArgs.Graphics.DrawString(s_Text, fnt_Head, br_Body, r_Col(6), y)

      ' print ded
      i_Index = 0
      bo_PrintTitle = True
      For Each o_Ded In mo_Em.DedAL
        i_Index += 1
        If go_RpController.PrintIndexB < i_Index Then
          y += f_Body.GetHeight(PArgs.Graphics)
          s_Text = o_Ded.Title
          PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, r_Col(7), y)
          Select Case o_Ded.Calculation
            ' Per-hour deductions show the basis with two decimals. Percent-of calculations show
            ' the rate followed by a literal percent sign; the escaped % does not multiply by 100,
            ' so 6.2 prints as 6.20%. Any other calculation leaves the amount blank.
            Case cEnum.DedCalculation.AmountPerHour, cEnum.DedCalculation.AmountPerHourWorked
              If Math.Abs(o_Ded.Basis) < 0.000001D Then o_Ded.Basis = 0
              s_Text = Format(o_Ded.Basis, "0.00")
            Case cEnum.DedCalculation.PercentOfEF, cEnum.DedCalculation.PercentOfEPIF
              If Math.Abs(o_Ded.Rate) < 0.000001D Then o_Ded.Rate = 0
              s_Text = Format(o_Ded.Rate, "#0.00####\%")
            Case Else
              s_Text = ""
          End Select
          r_Width = PArgs.Graphics.MeasureString(s_Text, f_Body).Width
          PArgs.Graphics.DrawString(s_Text, f_Body, br_Body, (r_Col(10) - r_Width), y)

          go_RpController.PrintIndexB += 1
        End If
        ' The margin check runs for every position, including items already printed and skipped on
        ' a continuation page, but y moves only when a row is drawn.
        If y > (go_RpController.PageBottom - 75) AndAlso i_Index < mo_Em.DedAL.Count Then
          PArgs.HasMorePages = True
          bo_PrintTitle = False
          Exit For
        End If
      Next
      If bo_PrintTitle Then
        go_RpController.PrintFamilyB += 1
      End If
    End If

    ' A new brush is created on each call, so it is disposed at the end of each page. The
    ' no-permission path returns before one is created.
    br_Body.Dispose()
  End Sub

#End Region

End Class
