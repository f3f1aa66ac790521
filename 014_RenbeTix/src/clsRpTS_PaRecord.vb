' Prints one payroll record as a report in three stages: the record's header fields, its
' compensation lines, then its tax and deduction lines. Generate stores the record in a shared
' field, and PrintPage, called once per page, reads it together with progress kept in the shared
' report controller. PrintFamilyA says which stage comes next (0 header, 1 compensations, 2 taxes,
' 3 finished), and PrintIndexA counts the items of the current list already drawn, so a page that
' breaks mid-list resumes at the next item. Several stages can share one page, and every call
' bumps PageNumber and, when measuring, stores the page's starting PrintIndex.
Imports RenbeTix.Support
Imports RenbeTix.Check
Imports RenbeTix.Common

Public Class clsRpTS_PaRecord

#Region " Constructor "

  ''' <summary>
  ''' Instances carry no state; everything the report uses lives in shared members.
  ''' </summary>
  Public Sub New()
  End Sub

#End Region

#Region " Private Data "

  ''' <summary>
  ''' The record being printed; set by Generate and read on every PrintPage call, so Generate has to
  ''' run before printing starts.
  ''' </summary>
  Private Shared mo_Pa As clsPa

#End Region

#Region " Generate "

  Friend Shared Sub Generate(ByVal ao_Pa As clsPa)
    ' store the payroll record being reported
    mo_Pa = ao_Pa
  End Sub

#End Region

#Region " Print Page "

  Public Shared Sub PrintPage(ByVal PArgs As Printing.PrintPageEventArgs)
    '****************************************************************************************
    ' This procedure will loop through the records generated earlier
    '
    ' Note that all page positions are measured from the LEFT edge of the printable area
    ' This edge is represented by PageLeft and is normally un-printable.
    '****************************************************************************************
    Dim li_I As Integer

    ' Whether the current list finished on this page. It starts False and only the compensation or
    ' tax stage sets it, and its value after compensations decides whether taxes may start on this
    ' page.
    Dim lb_Complete As Boolean

    Dim li_HeadingHeight As Integer
    Dim li_BodyHeight As Integer

    ' store the y position for resetting
    Dim lf_SaveY As Single

    Dim lo_HeadingFont As Drawing.Font
    Dim lo_BodyFont As Drawing.Font
    Dim lo_SolidBrush As Drawing.SolidBrush

    Dim llo_CmpL As clsPaCmp
    Dim llo_TaxL As clsPaTax

    ' array of tab stops (see comment above)
    Dim lf_Col(14) As Single

    Dim lf_Width As Single
    Dim lf_Y As Single, lf_Y2 As Single, lf_Y3 As Single

    Dim li_Line As Integer

    ' dim flags array and string
    Dim ls_Flags(6) As String

    Dim ls_Temp As String

    ' get the fonts and brushes
    lo_HeadingFont = go_RpController.HeadingFont
    lo_BodyFont = go_RpController.BodyFont
    lo_SolidBrush = New SolidBrush(Color.Black)

    ' find the space utilized by the heading information
    li_HeadingHeight = lo_HeadingFont.GetHeight(PArgs.Graphics)
    li_BodyHeight = lo_BodyFont.GetHeight(PArgs.Graphics)

    ' reduce the size if the page does not fit.
    lf_Width = go_RpController.PageWidth / 750
    ' Scale factor for every column offset: a 600-wide page gives 0.8, so column 1 lands 112 units
    ' right of PageLeft instead of 140.
    If lf_Width > 1 Then lf_Width = 1

    ' left tab stops for each column
    ' currently these stops apply to the left side and the right side
    lf_Col(0) = go_RpController.PageLeft
    ' Columns 0 to 3 lay out the header stage as two label and value pairs side by side.
    lf_Col(1) = lf_Col(0) + (140 * lf_Width)
    lf_Col(2) = lf_Col(1) + (220 * lf_Width)
    lf_Col(3) = lf_Col(2) + (140 * lf_Width)

    ' Columns 4 and 5 indent the labels and values under each compensation or tax id; columns 8
    ' and 9 hold the second tax column.
    lf_Col(4) = lf_Col(0) + (20 * lf_Width)
    lf_Col(5) = lf_Col(4) + (100 * lf_Width)
    lf_Col(8) = lf_Col(5) + (100 * lf_Width)
    lf_Col(9) = lf_Col(8) + (100 * lf_Width)

    ' Column 10 holds the seven flag rows drawn beside each compensation item.
    lf_Col(10) = lf_Col(0) + (400 * lf_Width)

    lf_Col(11) = lf_Col(0) + (20 * lf_Width)
    lf_Col(12) = lf_Col(11) + (100 * lf_Width)
    lf_Col(13) = lf_Col(12) + (250 * lf_Width)
    lf_Col(14) = lf_Col(13) + (100 * lf_Width)
    '***
    '**** Heading
    '***

    ' increment the page, used temporarily for measurements
    go_RpController.PageNumber += 1

    ' increment the page counter for measurment pass
    If go_RpController.MeasurePages Then
      go_RpController.TotalPages += 1
      ' The controller's default property keeps, under the new page number, the PrintIndex this
      ' page starts at.
      go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
    End If

    ' print the heading 
    lf_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")

    ' set the initial offset
    lf_Y2 = lf_Y + li_HeadingHeight

    ' set the initial completion status
    lb_Complete = False

    ' no more pages unless there are compensations or taxes
    PArgs.HasMorePages = False

    ' first print the top information
    If go_RpController.PrintFamilyA = 0 Then

      ' Both header columns start one heading line below the page heading; lf_Y2 keeps that row so
      ' the right column can restart there.
      lf_Y = lf_Y2

      ' column headings
      ls_Temp = "Record"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(0), lf_Y)
      ls_Temp = CStr(mo_Pa.Id) & " " & cGenB.StatusAsString(mo_Pa.Status)
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(1), lf_Y)
      lf_Y += li_BodyHeight

      ' id recipient
      ls_Temp = "Recipient:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(0), lf_Y)
      ls_Temp = CStr(mo_Pa.IdRc) & " " & clsRc.GetName(mo_Pa.IdRc, cEnum.FormatName.FirstLast)
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(1), lf_Y)
      lf_Y += li_BodyHeight

      ' id department
      ls_Temp = "Department:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(0), lf_Y)
      ls_Temp = CStr(mo_Pa.IdDp) & " " & clsCoJob.GetTitle(mo_Pa.IdDp, cEnum.JobType.Department)
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(1), lf_Y)
      lf_Y += li_BodyHeight

      ' id checking act
      ls_Temp = "Checking Account:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(0), lf_Y)
      ls_Temp = CStr(mo_Pa.IdCkAct) & " " & cCkAct.GetTitle(go_Company.Connection, mo_Pa.IdCkAct)
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(1), lf_Y)
      lf_Y += li_BodyHeight

      ' pay by job
      ls_Temp = "Pay by Job:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(0), lf_Y)
      If mo_Pa.PayByJob Then
        ls_Temp = "Yes"
      Else
        ls_Temp = "No"
      End If
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(1), lf_Y)
      lf_Y += li_BodyHeight

      ' pay date
      ls_Temp = "Pay Date:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(0), lf_Y)
      ls_Temp = Format(mo_Pa.PayDate, go_Company.DateFormat)
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(1), lf_Y)
      lf_Y += li_BodyHeight

      ' begin date
      ls_Temp = "Begin Date:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(0), lf_Y)
      ls_Temp = Format(mo_Pa.BeginDate, go_Company.DateFormat)
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(1), lf_Y)
      lf_Y += li_BodyHeight

      ' end date
      ls_Temp = "End Date:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(0), lf_Y)
      ls_Temp = Format(mo_Pa.EndDate, go_Company.DateFormat)
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(1), lf_Y)
      lf_Y += li_BodyHeight

      ' id user
      ls_Temp = "User:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(0), lf_Y)
      ' The user name is read through go_Program.Connection, while the checking account title uses
      ' the company connection.
      ls_Temp = cUser.GetName(go_Program.Connection, mo_Pa.IdUser, go_Company.NameFormat)
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(1), lf_Y)
      ' Two body lines instead of one, so a blank line separates the header from the
      ' compensations.
      lf_Y = lf_Y + (lo_BodyFont.GetHeight(PArgs.Graphics) * 2)
      ' Save the position after this process
      lf_Y3 = lf_Y

      ' Back to the top row for the right column. Both columns have nine rows, so lf_Y3, taken
      ' after the left column plus a blank line, lies below both.
      lf_Y = lf_Y2

      ' check number
      ls_Temp = "Check Number"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(2), lf_Y)
      ' A negative check number is shown as None rather than printed.
      If mo_Pa.CheckNumber < 0 Then
        ls_Temp = "None"
      Else
        ls_Temp = CStr(mo_Pa.CheckNumber)
      End If
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(3), lf_Y)
      lf_Y += li_BodyHeight

      ' check printed
      ls_Temp = "Check Printed:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(2), lf_Y)
      ' Bits 0, 1 and 2 of Switches are shown as Check Printed, Drct Dpst Prcssed and Exported.
      If cGen.BitCheck(mo_Pa.Switches, 0) Then
        ls_Temp = "Yes"
      Else
        ls_Temp = "No"
      End If
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(3), lf_Y)
      lf_Y += li_BodyHeight

      ' check cleared
      ls_Temp = "Check Cleared:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(2), lf_Y)
      If mo_Pa.Cleared Then
        ls_Temp = "Yes"
      Else
        ls_Temp = "No"
      End If
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(3), lf_Y)
      lf_Y += li_BodyHeight

      ' direct deposit processed
      ls_Temp = "Drct Dpst Prcssed:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(2), lf_Y)
      If cGen.BitCheck(mo_Pa.Switches, 1) Then
        ls_Temp = "Yes"
      Else
        ls_Temp = "No"
      End If
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(3), lf_Y)
      lf_Y += li_BodyHeight

      ' exported
      ls_Temp = "Exported:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(2), lf_Y)
      If cGen.BitCheck(mo_Pa.Switches, 2) Then
        ls_Temp = "Yes"
      Else
        ls_Temp = "No"
      End If
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(3), lf_Y)
      lf_Y += li_BodyHeight

      ' gross pay
      ls_Temp = "Gross Pay:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(2), lf_Y)
      ls_Temp = Format(mo_Pa.GrossPay, "0.00")
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(3), lf_Y)
      lf_Y += li_BodyHeight

      ' net pay
      ls_Temp = "Net Pay:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(2), lf_Y)
      ls_Temp = Format(mo_Pa.NetPay, "0.00")
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(3), lf_Y)
      lf_Y += li_BodyHeight

      ' frequency
      ls_Temp = "Frequency:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(2), lf_Y)
      ls_Temp = cGenB.FrequencyAsString(mo_Pa.Frequency)
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(3), lf_Y)
      lf_Y += li_BodyHeight

      ' form
      ls_Temp = "Form:"
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(2), lf_Y)
      ls_Temp = cGenB.Form1099TypeAsString(mo_Pa.FormType)
      PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(3), lf_Y)
      ' Compensations continue from the saved row below the left column.
      lf_Y = lf_Y3

      ' increment to the next PrintIndex for the next printing section
      go_RpController.PrintFamilyA += 1

    End If

    ' compensations
    If go_RpController.PrintFamilyA = 1 Then
      ' compensation title
      PArgs.Graphics.DrawString("-- Compensations --", lo_HeadingFont, lo_SolidBrush, lf_Col(0), lf_Y)
      ' The compensation title is drawn again on each page this stage continues on.
      lf_Y += li_HeadingHeight

      ' loop the cmp a-list
      li_Line = 0
      ' Assume the list ends on this page unless the page-break test below clears the flag; an
      ' empty CmpAL leaves it True, so only the title is printed and the stage moves on.
      lb_Complete = True
      For Each llo_CmpL In mo_Pa.CmpAL
        li_Line += 1
        ' Items numbered up to PrintIndexA were drawn on an earlier page and are skipped; with
        ' PrintIndexA at 3 the loop resumes drawing at the fourth item.
        If go_RpController.PrintIndexA < li_Line Then
          ' skip a line
          lf_Y += li_BodyHeight
          ' First row of this item; the flag column restarts from here.
          lf_Y2 = lf_Y

          ' id
          ls_Temp = CStr(llo_CmpL.IdCoCmp)
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(0), lf_Y)

          ' title
          ls_Temp = llo_CmpL.Title
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
          lf_Y += li_BodyHeight

          ' calculation
          ls_Temp = "Calculation:"
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
          ls_Temp = cGenB.CmpCalculationAsString(llo_CmpL.Calculation)
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(5), lf_Y)
          lf_Y += li_BodyHeight

          ' nonmonetary
          ls_Temp = "Non-Monetary:"
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
          If llo_CmpL.NonMonetary Then
            ls_Temp = "Yes"
          Else
            ls_Temp = "No"
          End If
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(5), lf_Y)
          lf_Y += li_BodyHeight

          ' hours
          ls_Temp = "Hours:"
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
          ' 0.00#### prints two to six decimals, e.g. 7.5 becomes 7.50 and 1.2345678 becomes
          ' 1.234568.
          ls_Temp = Format(llo_CmpL.Hours, "0.00####")
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(5), lf_Y)
          lf_Y += li_BodyHeight

          ' rate
          ls_Temp = "Rate:"
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
          ls_Temp = Format(llo_CmpL.Rate, "0.00####")
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(5), lf_Y)
          lf_Y += li_BodyHeight

          ' basis
          ls_Temp = "Basis:"
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
          ls_Temp = Format(llo_CmpL.Basis, "0.00")
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(5), lf_Y)
          lf_Y += li_BodyHeight

          ' amount
          ls_Temp = "Amount:"
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
          ls_Temp = Format(llo_CmpL.Amount, "0.00")
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(5), lf_Y)

          ' carriage return
          lf_Y = lf_Y2

          ' get the flags
          ls_Flags = clsRpSupport.FlagString(llo_CmpL.Flags)
          For li_I = 0 To 6
            ' The seven flag rows end seven body lines below the item's first row, lower than the
            ' amount row at six, so the flags set where the next item begins.
            PArgs.Graphics.DrawString(ls_Flags(li_I), lo_BodyFont, lo_SolidBrush, lf_Col(10), lf_Y)
            lf_Y += li_BodyHeight
          Next

          ' increment for a complete measurement
          go_RpController.PrintIndexA += 1

          ' This margin is 120 units or eight body lines, whichever is larger. It is tested only
          ' after the whole item is drawn.
          If lf_Y > go_RpController.PageBottom - Math.Max(120, 8 * li_BodyHeight) Then
            ' With a 14-unit body line the margin is max(120, 112) = 120; with 16 it is 128.
            ' PrintIndexA already counts this item, so the next page resumes at the following one.
            PArgs.HasMorePages = True
            lb_Complete = False
            Exit For
          End If
        End If
      Next

      ' if we are finished, prepare for taxes and deductions
      If lb_Complete Then
        ' increment so on the next pass we print the taxes and deductions
        go_RpController.PrintFamilyA += 1
        ' initialize the index for printing
        go_RpController.PrintIndexA = 0
      End If

    End If

    ' taxes and deductions
    If go_RpController.PrintFamilyA = 2 AndAlso lb_Complete AndAlso lf_Y > go_RpController.PageBottom - ((2 * li_HeadingHeight) + (7 * li_BodyHeight)) Then
      ' the compensations filled this page, so taxes start on the next one
      PArgs.HasMorePages = True
    ElseIf go_RpController.PrintFamilyA = 2 Then
      ' leave a blank line
      lf_Y += li_HeadingHeight
      ' taxes title
      PArgs.Graphics.DrawString("-- Taxes and Deductions --", lo_HeadingFont, lo_SolidBrush, lf_Col(0), lf_Y)
      ' Taxes get here either on a fresh page, where lb_Complete is still False so the room check
      ' was skipped, or right after compensations that left at least two heading lines and seven
      ' body lines of room.
      lf_Y += li_HeadingHeight

      li_Line = 0
      ' Resumes the same way as the compensation loop: items numbered up to PrintIndexA were drawn
      ' earlier and are skipped.
      lb_Complete = True
      For Each llo_TaxL In mo_Pa.TaxAL
        li_Line += 1
        If go_RpController.PrintIndexA < li_Line Then
          lf_Y += li_BodyHeight
          lf_Y2 = lf_Y

          ' id
          ls_Temp = CStr(llo_TaxL.IdCoTax)
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(0), lf_Y)

          ' title
          ls_Temp = llo_TaxL.Title
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
          lf_Y += li_BodyHeight

          ' calculation
          ls_Temp = "Calculation:"
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
          ls_Temp = cGenB.TaxCalculationAsString(llo_TaxL.Calculation)
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(5), lf_Y)
          lf_Y += li_BodyHeight

          ' pot
          ls_Temp = "Pot:"
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
          ls_Temp = Format(llo_TaxL.Pot, "0.00")
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(5), lf_Y)
          lf_Y += li_BodyHeight

          ' basis
          ls_Temp = "Basis:"
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
          ls_Temp = Format(llo_TaxL.Basis, "0.00")
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(5), lf_Y)
          lf_Y += li_BodyHeight

          ' rate
          ls_Temp = "Rate:"
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
          ls_Temp = Format(llo_TaxL.Rate, "0.00####")
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(5), lf_Y)
          lf_Y += li_BodyHeight

          ' amount
          ls_Temp = "Amount:"
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(4), lf_Y)
          ls_Temp = Format(llo_TaxL.Amount, "0.00")
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(5), lf_Y)

          ' carriage return
          lf_Y = lf_Y2

          ' skip 2 lines
          lf_Y += (li_BodyHeight * 2)

          ' marital
          ls_Temp = "Marital:"
          ' The second tax column starts beside the Pot row, two rows below the item's id and
          ' title.
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(8), lf_Y)
          ls_Temp = CStr(llo_TaxL.MaritalStatus)
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(9), lf_Y)
          lf_Y += li_BodyHeight

          ' exemptions a
          ls_Temp = "ExemptA:"
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(8), lf_Y)
          ls_Temp = CStr(llo_TaxL.ExemptionsA)
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(9), lf_Y)
          lf_Y += li_BodyHeight

          ' exemptions b
          ls_Temp = "ExemptB:"
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(8), lf_Y)
          ls_Temp = CStr(llo_TaxL.ExemptionsB)
          PArgs.Graphics.DrawString(ls_Temp, lo_BodyFont, lo_SolidBrush, lf_Col(9), lf_Y)

          ' increment for a complete measurement
          go_RpController.PrintIndexA += 1

          ' The test runs after the whole item is drawn and counted in PrintIndexA, keeping eight
          ' body lines free; the next page resumes at the following item.
          If lf_Y > go_RpController.PageBottom - (8 * li_BodyHeight) Then
            PArgs.HasMorePages = True
            lb_Complete = False
            Exit For
          End If

          If lf_Y > go_RpController.PageBottom - (8 * li_BodyHeight) Then
            If go_RpController.MeasurePages = False AndAlso go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
              PArgs.HasMorePages = False
              lb_Complete = True
            Else
              PArgs.HasMorePages = True
              lb_Complete = False
            End If
            Exit For
          End If
        End If
      Next

      ' check for an early finish
      If li_Line >= mo_Pa.TaxAL.Count Then
        ' li_Line reaches TaxAL.Count when the loop ran to the end or broke on the last item;
        ' either way nothing is left, so the stage closes and no further page is requested. An
        ' empty TaxAL gives 0 >= 0 and closes at once.
        lb_Complete = True
        PArgs.HasMorePages = False
      End If

      If lb_Complete Then
        ' Stage 3 matches none of the blocks above, so once here the record is fully printed.
        go_RpController.PrintFamilyA += 1
        ' initialize the index for printing
        go_RpController.PrintIndexA = 0
      End If

    End If

    ' Only the brush was created here; the fonts come from the controller and are not disposed.
    lo_SolidBrush.Dispose()

  End Sub

#End Region

End Class
