' Builds a reference list of titles, abbreviations and IDs for the company's incomes, leave types,
' taxes, deductions, optional 1099 items, checking accounts and optional job-costing codes.
' Generate checks the user's permission for the current program mode, then fills the shared
' mo_ArrayList with a heading row followed by each category's database rows. PrintPage paginates
' that list onto printed pages, and SendToFile_Text writes it as a delimited text file. Both
' outputs read the list Generate filled and the shared go_RpController.
Imports RenbeTix.Support

Public Class clsRpOT_Abbreviations

  ''' <summary>
  ''' One output row. Heading rows put the category name in Title and the column captions in
  ''' Abbreviation and IdString.
  ''' </summary>
  Private Structure RpData
    Public IsHeading As Boolean
    Public Title As String
    Public Abbreviation As String
    Public IdString As String
  End Structure
  ' ===============================================================================
  Private Shared mo_ArrayList As New ArrayList

  ''' <summary>
  ''' Category order is fixed by the code below. Each category adds its heading first and then its
  ''' records sorted by ListPosition, so an empty category still shows its heading.
  ''' </summary>
  Public Shared Sub Generate()

    ' Company mode needs the Paychecks permission and payroll mode needs PayrollPaychecks. Any
    ' other mode skips the check and leaves PermissionOK unchanged.
    If go_Program.ProgramMode = cEnum.ProgramMode.Company Then
      If go_Permissions.Checked(cEnumB.UserPermission.Paychecks) Then
        go_RpController.PermissionOK = True
      Else
        go_RpController.PermissionOK = False
        ' Returning here happens before the list is cleared, so rows from any earlier run stay in
        ' it. PrintPage shows the no-permission notice instead.
        Exit Sub
      End If
    ElseIf go_Program.ProgramMode = cEnum.ProgramMode.Payroll Then
      If go_Permissions.Checked(cEnumB.UserPermission.PayrollPaychecks) Then
        go_RpController.PermissionOK = True
      Else
        go_RpController.PermissionOK = False
        Exit Sub
      End If
    End If

    mo_ArrayList.Clear()

    ' A single command on the company connection is reused for every query. Each reader is closed
    ' before the command runs its next query.
    Dim lo_Command As New OleDb.OleDbCommand()
    lo_Command.Connection = go_Company.Connection
    Dim lo_DR As OleDb.OleDbDataReader
    ' RpData is a structure, so Add stores a copy. Changing the variable afterwards does not alter
    ' rows already in the list.
    Dim lu_RpData As New RpData

    '*** Incomes ***
    lu_RpData.IsHeading = True
    ' Heading rows set every field, so values from the previous category's last detail row do not
    ' carry over.
    lu_RpData.Title = "Incomes"
    lu_RpData.Abbreviation = "Abbreviation"
    lu_RpData.IdString = "ID"
    mo_ArrayList.Add(lu_RpData)
    lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoInc ORDER BY ListPosition"
    lo_DR = lo_Command.ExecuteReader
    While lo_DR.Read = True
      lu_RpData = New RpData
      lu_RpData.IsHeading = False
      ' Fields are assigned straight from the reader. A DBNull here would fail the conversion to
      ' String; only the job code block maps a null Abbreviation to empty.
      lu_RpData.Title = lo_DR("Title")
      lu_RpData.Abbreviation = lo_DR("Abbreviation")
      ' The numeric Id is stored as text so heading and detail rows share one column type.
      lu_RpData.IdString = lo_DR("Id")
      mo_ArrayList.Add(lu_RpData)
    End While
    lo_DR.Close()

    '*** Leave Types ***
    lu_RpData.IsHeading = True
    lu_RpData.Title = "Leave Types"
    lu_RpData.Abbreviation = "Abbreviation"
    lu_RpData.IdString = "ID"
    mo_ArrayList.Add(lu_RpData)
    lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoLv ORDER BY ListPosition"
    lo_DR = lo_Command.ExecuteReader
    While lo_DR.Read = True
      lu_RpData = New RpData
      lu_RpData.IsHeading = False
      lu_RpData.Title = lo_DR("Title")
      lu_RpData.Abbreviation = lo_DR("Abbreviation")
      lu_RpData.IdString = lo_DR("Id")
      mo_ArrayList.Add(lu_RpData)
    End While
    lo_DR.Close()

    '*** Taxes ***
    lu_RpData.IsHeading = True
    lu_RpData.Title = "Taxes"
    lu_RpData.Abbreviation = "Abbreviation"
    lu_RpData.IdString = "ID"
    mo_ArrayList.Add(lu_RpData)
    ' Taxes and deductions both come from aCoDed and are told apart only by the TaxDed filter.
    lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoDed WHERE TaxDed = " & _
                             cEnumB.TaxDedType.Tax & " ORDER BY ListPosition"
    lo_DR = lo_Command.ExecuteReader
    While lo_DR.Read = True
      lu_RpData = New RpData
      lu_RpData.IsHeading = False
      lu_RpData.Title = lo_DR("Title")
      lu_RpData.Abbreviation = lo_DR("Abbreviation")
      lu_RpData.IdString = lo_DR("Id")
      mo_ArrayList.Add(lu_RpData)
    End While
    lo_DR.Close()

    '*** Deductions ***
    lu_RpData.IsHeading = True
    lu_RpData.Title = "Deductions"
    lu_RpData.Abbreviation = "Abbreviation"
    lu_RpData.IdString = "ID"
    mo_ArrayList.Add(lu_RpData)
    lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoDed WHERE TaxDed = " & _
                             cEnumB.TaxDedType.Ded & " ORDER BY ListPosition"
    lo_DR = lo_Command.ExecuteReader
    While lo_DR.Read = True
      lu_RpData = New RpData
      lu_RpData.IsHeading = False
      lu_RpData.Title = lo_DR("Title")
      lu_RpData.Abbreviation = lo_DR("Abbreviation")
      lu_RpData.IdString = lo_DR("Id")
      mo_ArrayList.Add(lu_RpData)
    End While
    lo_DR.Close()

    ' The six 1099 categories are added only when that program feature is on.
    If go_Program.Feature(cEnumB.ProgramFeature.Form1099) Then

      '*** 1099-MISC Compensations ***
      lu_RpData.IsHeading = True
      lu_RpData.Title = "Form 1099-MISC Compensations"
      lu_RpData.Abbreviation = "Abbreviation"
      lu_RpData.IdString = "ID"
      mo_ArrayList.Add(lu_RpData)
      ' The 1099 compensation categories share aCoCmp, each block filtering one FormType value.
      ' They appear in block order, not in FormType order.
      lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoCmp WHERE FormType = 1 ORDER BY ListPosition"
      lo_DR = lo_Command.ExecuteReader
      While lo_DR.Read = True
        lu_RpData = New RpData
        lu_RpData.IsHeading = False
        lu_RpData.Title = lo_DR("Title")
        lu_RpData.Abbreviation = lo_DR("Abbreviation")
        lu_RpData.IdString = lo_DR("Id")
        mo_ArrayList.Add(lu_RpData)
      End While
      lo_DR.Close()

      '*** 1099-INT Compensations ***
      lu_RpData.IsHeading = True
      lu_RpData.Title = "Form 1099-INT Compensations"
      lu_RpData.Abbreviation = "Abbreviation"
      lu_RpData.IdString = "ID"
      mo_ArrayList.Add(lu_RpData)
      lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoCmp WHERE FormType = 4 ORDER BY ListPosition"
      lo_DR = lo_Command.ExecuteReader
      While lo_DR.Read = True
        lu_RpData = New RpData
        lu_RpData.IsHeading = False
        lu_RpData.Title = lo_DR("Title")
        lu_RpData.Abbreviation = lo_DR("Abbreviation")
        lu_RpData.IdString = lo_DR("Id")
        mo_ArrayList.Add(lu_RpData)
      End While
      lo_DR.Close()

      '*** 1099-DIV Compensations ***
      lu_RpData.IsHeading = True
      lu_RpData.Title = "Form 1099-DIV Compensations"
      lu_RpData.Abbreviation = "Abbreviation"
      lu_RpData.IdString = "ID"
      mo_ArrayList.Add(lu_RpData)
      lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoCmp WHERE FormType = 2 ORDER BY ListPosition"
      lo_DR = lo_Command.ExecuteReader
      While lo_DR.Read = True
        lu_RpData = New RpData
        lu_RpData.IsHeading = False
        lu_RpData.Title = lo_DR("Title")
        lu_RpData.Abbreviation = lo_DR("Abbreviation")
        lu_RpData.IdString = lo_DR("Id")
        mo_ArrayList.Add(lu_RpData)
      End While
      lo_DR.Close()

      '*** 1099-R Compensations ***
      lu_RpData.IsHeading = True
      lu_RpData.Title = "Form 1099-R Compensations"
      lu_RpData.Abbreviation = "Abbreviation"
      lu_RpData.IdString = "ID"
      mo_ArrayList.Add(lu_RpData)
      lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoCmp WHERE FormType = 8 ORDER BY ListPosition"
      lo_DR = lo_Command.ExecuteReader
      While lo_DR.Read = True
        lu_RpData = New RpData
        lu_RpData.IsHeading = False
        lu_RpData.Title = lo_DR("Title")
        lu_RpData.Abbreviation = lo_DR("Abbreviation")
        lu_RpData.IdString = lo_DR("Id")
        mo_ArrayList.Add(lu_RpData)
      End While
      lo_DR.Close()

      '*** 1099 Taxes ***
      lu_RpData.IsHeading = True
      lu_RpData.Title = "Form 1099 Taxes"
      lu_RpData.Abbreviation = "Abbreviation"
      lu_RpData.IdString = "ID"
      mo_ArrayList.Add(lu_RpData)
      ' The 1099 taxes and deductions read aCoTax, split by TaxDed 1 and 2, a different table from
      ' the payroll taxes above.
      lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax WHERE TaxDed = 1 ORDER BY ListPosition"
      lo_DR = lo_Command.ExecuteReader
      While lo_DR.Read = True
        lu_RpData = New RpData
        lu_RpData.IsHeading = False
        lu_RpData.Title = lo_DR("Title")
        lu_RpData.Abbreviation = lo_DR("Abbreviation")
        lu_RpData.IdString = lo_DR("Id")
        mo_ArrayList.Add(lu_RpData)
      End While
      lo_DR.Close()

      '*** 1099 Deductions ***
      lu_RpData.IsHeading = True
      lu_RpData.Title = "Form 1099 Deductions"
      lu_RpData.Abbreviation = "Abbreviation"
      lu_RpData.IdString = "ID"
      mo_ArrayList.Add(lu_RpData)
      lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax WHERE TaxDed = 2 ORDER BY ListPosition"
      lo_DR = lo_Command.ExecuteReader
      While lo_DR.Read = True
        lu_RpData = New RpData
        lu_RpData.IsHeading = False
        lu_RpData.Title = lo_DR("Title")
        lu_RpData.Abbreviation = lo_DR("Abbreviation")
        lu_RpData.IdString = lo_DR("Id")
        mo_ArrayList.Add(lu_RpData)
      End While
      lo_DR.Close()

    End If

    '*** Checking Accounts ***
    lu_RpData.IsHeading = True
    lu_RpData.Title = "Checking Accounts"
    ' Checking accounts have no abbreviation, so the heading and the detail rows both leave that
    ' column empty.
    lu_RpData.Abbreviation = ""
    lu_RpData.IdString = "ID"
    mo_ArrayList.Add(lu_RpData)
    ' Accounts whose RecordType is the credit-card type are excluded.
    lo_Command.CommandText = "SELECT Id, Title FROM aCkAct " & _
                             "WHERE RecordType <> " & cEnumB.CheckingType.Credit_Card & " ORDER BY ListPosition"
    lo_DR = lo_Command.ExecuteReader
    While lo_DR.Read = True
      lu_RpData = New RpData
      lu_RpData.IsHeading = False
      lu_RpData.Title = lo_DR("Title")
      lu_RpData.Abbreviation = ""
      lu_RpData.IdString = lo_DR("Id")
      mo_ArrayList.Add(lu_RpData)
    End While
    lo_DR.Close()

    ' Departments and the three job code levels are added only when job costing is enabled.
    If go_Program.Feature(cEnumB.ProgramFeature.JobCosting) Then

      '*** Departments ***
      lu_RpData.IsHeading = True
      lu_RpData.Title = "Departments"
      lu_RpData.Abbreviation = "Abbreviation"
      lu_RpData.IdString = "ID"
      mo_ArrayList.Add(lu_RpData)
      lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aDp ORDER BY ListPosition"
      lo_DR = lo_Command.ExecuteReader
      While lo_DR.Read = True
        lu_RpData = New RpData
        lu_RpData.IsHeading = False
        lu_RpData.Title = lo_DR("Title")
        lu_RpData.Abbreviation = lo_DR("Abbreviation")
        lu_RpData.IdString = lo_DR("Id")
        mo_ArrayList.Add(lu_RpData)
      End While
      lo_DR.Close()

      '*** Job Codes ***
      lu_RpData.IsHeading = True
      lu_RpData.Title = "Job Codes"
      lu_RpData.Abbreviation = "Abbreviation"
      lu_RpData.IdString = "ID"
      mo_ArrayList.Add(lu_RpData)
      lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aJ1 ORDER BY ListPosition"
      lo_DR = lo_Command.ExecuteReader
      While lo_DR.Read = True
        lu_RpData = New RpData
        lu_RpData.IsHeading = False
        lu_RpData.Title = lo_DR("Title")
        ' Job codes may have a null Abbreviation, which is turned into an empty string before
        ' assignment.
        If IsDBNull(lo_DR("Abbreviation")) = True Then
          lu_RpData.Abbreviation = ""
        Else
          lu_RpData.Abbreviation = lo_DR("Abbreviation")
        End If
        lu_RpData.IdString = lo_DR("Id")
        mo_ArrayList.Add(lu_RpData)
      End While
      lo_DR.Close()

      '*** Job Classes ***
      lu_RpData.IsHeading = True
      lu_RpData.Title = "Job Classes"
      lu_RpData.Abbreviation = "Abbreviation"
      lu_RpData.IdString = "ID"
      mo_ArrayList.Add(lu_RpData)
      lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aJ2 ORDER BY ListPosition"
      lo_DR = lo_Command.ExecuteReader
      While lo_DR.Read = True
        lu_RpData = New RpData
        lu_RpData.IsHeading = False
        lu_RpData.Title = lo_DR("Title")
        lu_RpData.Abbreviation = lo_DR("Abbreviation")
        lu_RpData.IdString = lo_DR("Id")
        mo_ArrayList.Add(lu_RpData)
      End While
      lo_DR.Close()

      '*** Job Categories ***
      lu_RpData.IsHeading = True
      lu_RpData.Title = "Job Categories"
      lu_RpData.Abbreviation = "Abbreviation"
      lu_RpData.IdString = "ID"
      mo_ArrayList.Add(lu_RpData)
      lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aJ3 ORDER BY ListPosition"
      lo_DR = lo_Command.ExecuteReader
      While lo_DR.Read = True
        lu_RpData = New RpData
        lu_RpData.IsHeading = False
        lu_RpData.Title = lo_DR("Title")
        lu_RpData.Abbreviation = lo_DR("Abbreviation")
        lu_RpData.IdString = lo_DR("Id")
        mo_ArrayList.Add(lu_RpData)
      End While
      lo_DR.Close()

    End If

  End Sub

  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    Dim ldo_Brush As Brush
    Dim lo_Font As Font
    Dim lf_ColX(2) As Single
    Dim lf_Scale As Single
    Dim lf_PosY As Single

    ' Without permission the page holds only the heading and the notice. HasMorePages is left at
    ' its default, so this is the only page.
    If go_RpController.PermissionOK = False Then
      lf_PosY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
      clsRpSupport.NoPermission(PArgs, lf_PosY)
      Exit Sub
    End If

    ldo_Brush = New SolidBrush(Color.Black)

    ' Same scaling as the other reports: width / 750, capped at 1. At 750 or wider the columns sit
    ' at 0, 300 and 450 from PageLeft.
    lf_Scale = go_RpController.PageWidth / 750
    If lf_Scale > 1 Then lf_Scale = 1
    lf_ColX(0) = go_RpController.PageLeft
    lf_ColX(1) = lf_ColX(0) + 300 * lf_Scale
    lf_ColX(2) = lf_ColX(1) + 150 * lf_Scale

    ' The page is counted and its heading drawn only while rows remain. Once the index is past the
    ' end, nothing is drawn.
    If go_RpController.PrintIndex <= mo_ArrayList.Count - 1 Then
      go_RpController.PageNumber += 1
      If go_RpController.MeasurePages = True Then
        go_RpController.TotalPages += 1
        go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If
      lf_PosY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
      lf_PosY += 10
    End If
    ' Defaults to last page; only the row loop below asks for another.
    PArgs.HasMorePages = False

    Dim lu_RpData As RpData
    Dim ls_Temp As String

    While go_RpController.PrintIndex <= mo_ArrayList.Count - 1
      lu_RpData = mo_ArrayList(go_RpController.PrintIndex)
      ' Heading rows use the heading font and get one blank heading-height line above them, except
      ' the row at index 0. A heading at the top of a later page still gets the gap.
      If lu_RpData.IsHeading = True Then
        lo_Font = go_RpController.HeadingFont
        If go_RpController.PrintIndex <> 0 Then
          lf_PosY += CInt(lo_Font.GetHeight(PArgs.Graphics))
        End If
      Else
        lo_Font = go_RpController.BodyFont
      End If

      ls_Temp = lu_RpData.Title
      PArgs.Graphics.DrawString(ls_Temp, lo_Font, ldo_Brush, lf_ColX(0), lf_PosY)

      ls_Temp = lu_RpData.Abbreviation
      PArgs.Graphics.DrawString(ls_Temp, lo_Font, ldo_Brush, lf_ColX(1), lf_PosY)

      ls_Temp = lu_RpData.IdString
      PArgs.Graphics.DrawString(ls_Temp, lo_Font, ldo_Brush, lf_ColX(2), lf_PosY)

      ' Advances by the font height rounded with CInt, so headings and body rows step by whole
      ' units.
      lf_PosY += CInt(lo_Font.GetHeight(PArgs.Graphics))

      ' ***** Check for Page End *****
      go_RpController.PrintIndex += 1
      ' The index is advanced before this test, so the next page starts with the following row. A
      ' page ends once Y passes 75 units above PageBottom.
      If lf_PosY > go_RpController.PageBottom - 75 Then
        If go_RpController.MeasurePages = False Then
          ' When printing rather than measuring, this stops after page ToPage, using the start
          ' indexes recorded during the measuring pass.
          If go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
            PArgs.HasMorePages = False
            Exit While
          End If
        End If
        PArgs.HasMorePages = True
        Exit While
      End If
    End While

  End Sub

  ''' <summary>
  ''' Opens the report-to-file dialog modally and returns once it is closed.
  ''' </summary>
  Public Shared Sub SendToFile()
    Dim lo_Form As frmRpToFile
    lo_Form = New frmRpToFile
    lo_Form.ShowDialog()
  End Sub

  Public Shared Sub SendToFile_Text()

    ' Quote, delimiter, heading and file path options come from settings looked up by the
    ' controller's report identifier.
    Dim lo_RpFile As New clsRpFile(go_RpController.Identifier)
    Dim ls_Delimiter As String
    Dim ls_Quote As String
    ' When quoting is on, every field, including empty ones, is wrapped in double quotes.
    If lo_RpFile.OptionQuotes = True Then
      ls_Quote = Chr(34)
    Else
      ls_Quote = ""
    End If
    ' An unrecognized delimiter setting gives an empty delimiter, so fields are written with
    ' nothing between them.
    Select Case lo_RpFile.Delimiter
      Case cEnumB.RpDelimiter.Tab
        ls_Delimiter = Chr(9)
      Case cEnumB.RpDelimiter.Comma
        ls_Delimiter = Chr(44)
      Case cEnumB.RpDelimiter.Semicolon
        ls_Delimiter = Chr(59)
      Case cEnumB.RpDelimiter.Space
        ls_Delimiter = Chr(32)
      Case Else
        ls_Delimiter = ""
    End Select

    ' Constructing the writer from a path creates the file or overwrites an existing one.
    Dim lo_SW As New IO.StreamWriter(lo_RpFile.FileSpec)

    Dim lu_RpData As RpData
    Dim l_i As Integer
    For l_i = 0 To mo_ArrayList.Count - 1
      lu_RpData = mo_ArrayList(l_i)
      ' Detail rows are always written; heading rows only when the heading option is on. With
      ' quotes and a comma delimiter a line reads "Regular","REG","1".
      If lu_RpData.IsHeading = False OrElse lo_RpFile.OptionHeading = True Then
        ' *** Title ***
        lo_SW.Write(ls_Quote)
        ' Titles are written as stored.
        lo_SW.Write(lu_RpData.Title)
        lo_SW.Write(ls_Quote)
        ' *** Delimiter ***
        lo_SW.Write(ls_Delimiter)
        ' *** Abbreviation ***
        lo_SW.Write(ls_Quote)
        ' Empty for checking accounts and for job codes that had a null abbreviation, which still
        ' yields an empty quoted field.
        lo_SW.Write(lu_RpData.Abbreviation)
        lo_SW.Write(ls_Quote)
        ' *** Delimiter ***
        lo_SW.Write(ls_Delimiter)
        ' *** ID String ***
        lo_SW.Write(ls_Quote)
        ' The ID column carries the record Id text, or the "ID" caption on heading rows.
        lo_SW.Write(lu_RpData.IdString)
        lo_SW.Write(ls_Quote)
        ' *** Carriage Return ***
        lo_SW.WriteLine("")
      End If
    Next

    ' Closing flushes the buffered text and releases the file before the message is shown.
    lo_SW.Close()

    ' Shown after every completed write, even when the list was empty and the file has no lines.
    MessageBox.Show("The report file has been created successfully.", "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)

  End Sub

End Class
