' Models one placed element of a check layout. It holds an enum identifier, a position, the
' IdCkBlock value it is stored with, and editor display values derived from the identifier. The
' OleDb constructor loads a row of aCkElement by Id, Save inserts or updates that row, and Delete
' removes it, all through a connection the caller supplies and keeps. Every constructor settles
' the identifier first and then calls SetDisplayFactors, which takes its titles from the shared
' TitleAsString lookup, so display values reflect the identifier in force at construction. Id
' doubles as the insert-or-update switch: 0 means the row has not been written yet.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports RenbeTix.Support

''' <summary>
''' Holds two kinds of state. Save writes and the loading constructor reads Id, IdCkBlock,
''' Identifier, X and Y. Status, Index, Selected and the display fields live only in memory.
''' Changing an in-memory value never reaches the database, and an element loaded again from its row
''' comes back with those values at their defaults.
''' </summary>
Public Class cCkElement
    ''' <summary>
    ''' Row key in aCkElement, and 0 is the not-yet-saved state. When Save sees 0 it inserts and
    ''' then stores the identity it reads back. Any other value makes Save update the existing row
    ''' with that Id.
    ''' </summary>
    Private mi_Id As Integer = 0
    ''' <summary>
    ''' Starts as Normal and is only read or changed through the Status property; neither Save nor
    ''' the loading constructor touches it.
    ''' </summary>
    Private me_Status As cEnum.Status = cEnum.Status.Normal

    ''' <summary>
    ''' Kept only in memory; it is neither loaded from nor written to aCkElement, so every new or
    ''' loaded element starts at 0.
    ''' </summary>
    Private mi_Index As Integer = 0

    ''' <summary>
    ''' Written to and read from the IdCkBlock column. It stays 0 until a caller or the loading
    ''' constructor sets it, and Save writes whatever value it holds without checking it.
    ''' </summary>
    Private mi_IdCkBlock As Integer = 0

    ''' <summary>
    ''' Default identifier for the parameterless constructor. Field initializers run before the
    ''' constructor body, so SetDisplayFactors sees CheckNumber there and yields a 65 by 16 bordered
    ''' box reading "Check No.".
    ''' </summary>
    Private me_Identifier As cEnumB.CkElement = cEnumB.CkElement.CheckNumber
    ''' <summary>
    ''' X and Y are stored in the XPosition and YPosition columns. No range or sign check is made
    ''' anywhere, so negative or off-page values are saved as given.
    ''' </summary>
    Private mi_X As Integer = 0
    Private mi_Y As Integer = 0

    ''' <summary>
    ''' The display fields have no initializers except the alignment, which starts at TopLeft so an
    ''' element without display values still gets a valid label alignment in the block editor.
    ''' Only SetDisplayFactors sets them, and the class offers no setters for them.
    ''' </summary>
    Private mi_DisplayWidth As Integer
    Private mi_DisplayHeight As Integer
    Private ms_DisplayTitle As String
    Private ms_DisplayText As String
    ''' <summary>
    ''' SetDisplayFactors uses three back colours: the (210, 255, 255) tint for AmountInWords
    ''' through Signature, the lighter (230, 255, 255) for AmountLabel through DollarSign, and White
    ''' for StubCheckNo and every Case after it.
    ''' </summary>
    Private mo_DisplayBackColor As System.Drawing.Color
    ''' <summary>
    ''' FixedSingle for most elements. None applies to AmountLabel through DollarSign, except the
    ''' six line elements SignatureLine through MemoLine, and to CoName, StubCoNameAddress, CoFEIN
    ''' and the four RE elements.
    ''' </summary>
    Private me_DisplayBorderStyle As BorderStyle
    Private me_Alignment As System.Drawing.ContentAlignment = System.Drawing.ContentAlignment.TopLeft

    ''' <summary>
    ''' Editor selection flag; False at creation and never persisted.
    ''' </summary>
    Private mb_Selected As Boolean

    ''' <summary>
    ''' Builds an unsaved element (Id 0) with the default CheckNumber identifier, then derives its
    ''' display values from it.
    ''' </summary>
    Public Sub New()
        ' Displaying
        SetDisplayFactors()
    End Sub

    ''' <summary>
    ''' The identifier is assigned before SetDisplayFactors because that method reads me_Identifier;
    ''' swapping the two steps would give CheckNumber display values to every element built this
    ''' way. Id stays 0, so the first Save inserts a row.
    ''' </summary>
    Public Sub New(ByVal ae_Identifier As cEnumB.CkElement)
        me_Identifier = ae_Identifier
        ' Displaying
        SetDisplayFactors()
    End Sub

    ''' <summary>
    ''' Loads one element by Id, and the caller keeps ownership of the connection. If no row
    ''' matches, every field keeps its initializer, so the element comes back with Id 0 and
    ''' CheckNumber display values. A later Save on it would then insert a new row instead of
    ''' updating one.
    ''' </summary>
    Public Sub New(ByVal ao_CNN As OleDbConnection, ByVal ai_Id As Integer)
        ' The Id is an Integer, so the concatenated text is only its digits; for example, Id 42
        ' yields "SELECT * FROM aCkElement WHERE Id = 42".
        Dim ls_SQL As String = "SELECT * FROM aCkElement" & _
                " WHERE Id = " & ai_Id
        Dim lo_CMS As OleDbCommand = New OleDbCommand(ls_SQL, ao_CNN)
        ' ExecuteReader needs the connection to be open already; unlike a data adapter it does not
        ' open a closed connection itself.
        Dim lo_DBR As OleDbDataReader = lo_CMS.ExecuteReader
        ' Each row read overwrites the five fields, so if more than one row matched, the last one
        ' read would win.
        While lo_DBR.Read
            ' Each column value arrives as Object and is converted implicitly to the field's type;
            ' a DBNull in any of these five columns makes the conversion throw and the constructor
            ' fail.
            mi_Id = lo_DBR("Id")
            mi_IdCkBlock = lo_DBR("IdCkBlock")
            ' The stored number becomes the enum without a range check. A value that matches no
            ' enum member still loads, and SetDisplayFactors then matches no Case and leaves the
            ' display fields at their defaults.
            me_Identifier = lo_DBR("Identifier")
            mi_X = lo_DBR("XPosition")
            mi_Y = lo_DBR("YPosition")
        End While
        ' Runs once the loop has consumed the result set, before SetDisplayFactors, so the display
        ' values are derived from the identifier just loaded rather than the CheckNumber default.
        lo_DBR.Close()
        ' Displaying
        SetDisplayFactors()

        ' Clears only this method's ByVal copy of the reference; the caller's connection object is
        ' neither closed nor disposed and stays usable.
        ao_CNN = Nothing
    End Sub

    ''' <summary>
    ''' Fills the display fields from me_Identifier, so it must run after me_Identifier has its
    ''' final value. An identifier with no Case here leaves every display field as it was. On a
    ''' fresh instance that means width and height 0, title and text Nothing, Color.Empty,
    ''' BorderStyle.None and TopLeft alignment.
    ''' </summary>
    Private Sub SetDisplayFactors()
        ' Each Case assigns all seven display fields. Calling this again for a listed identifier
        ' therefore fully replaces the earlier values rather than mixing old and new.
        Select Case me_Identifier
            Case cEnumB.CkElement.AmountInWords
                ' Titles are fetched from TitleAsString rather than written inline, so changing a
                ' title there changes it here too. Here it yields "Amount in Words", which also
                ' becomes the sample text.
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.AmountInWords)
                ms_DisplayText = ms_DisplayTitle
                ' At 500 by 16 this is the widest field of the first group, and it is left-aligned
                ' like the other free-text fields Memo and Payee.
                mi_DisplayWidth = 500
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(210, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.Amount
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.Amount)
                ' The sample text "$***0.00" differs from the title "Amount with Dollar Sign".
                ' TopRight alignment keeps it against the right edge of its 100-wide box.
                ms_DisplayText = "$***0.00"
                mi_DisplayWidth = 100
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(210, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopRight
            Case cEnumB.CkElement.AmountAsNumber
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.AmountAsNumber)
                ' Same 100 by 16 right-aligned box as Amount; only the leading "$" is missing from
                ' the sample text.
                ms_DisplayText = "***0.00"
                mi_DisplayWidth = 100
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(210, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopRight

            Case cEnumB.CkElement.CheckNumber
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.CheckNumber)
                ' The parameterless constructor ends up here by default, with title "Check Number"
                ' and the shorter sample text "Check No." in a 65-wide box.
                ms_DisplayText = "Check No."
                mi_DisplayWidth = 65
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(210, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopRight
            Case cEnumB.CkElement.CheckNumberLabeled
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.CheckNumberLabeled)
                ' The sample text adds "###" placeholder digits after the label and uses a
                ' 100-wide box instead of CheckNumber's 65.
                ms_DisplayText = "Check No. ###"
                mi_DisplayWidth = 100
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(210, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopRight

            Case cEnumB.CkElement.CoNameAddress
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.CoNameAddress)
                ' Four lines are joined with vbNewLine. The 64 height is four times the 16 used by
                ' single-line fields, and TopCenter centres the text horizontally at the top of
                ' the box.
                ms_DisplayText = "Company Name" & vbNewLine & _
                                    "Street Address" & vbNewLine & _
                                    "City, State, Zip Code" & vbNewLine & _
                                    "Telephone Number"
                mi_DisplayWidth = 200
                mi_DisplayHeight = 64
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(210, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopCenter

            Case cEnumB.CkElement.Date
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.Date)
                ' Shows its own title as sample text, the pattern most Cases follow when no sample
                ' format is written out.
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 100
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(210, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopRight

            Case cEnumB.CkElement.Memo
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.Memo)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(210, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft

            Case cEnumB.CkElement.Payee
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.Payee)
                ms_DisplayText = ms_DisplayTitle
                ' 250 wide, wider than Memo's 200; the single-line height of 16 is the same.
                mi_DisplayWidth = 250
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(210, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.PayeeNameAddress
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.PayeeNameAddress)
                ' Three lines in a 250 by 60 box. MailerPayeeNameAddress and InfoPayeeNameAddress
                ' reuse this text and size and differ only in their White back colour.
                ms_DisplayText = "Payee Name" & vbNewLine & _
                                    "Street Address" & vbNewLine & _
                                    "City, State, Zip Code"
                mi_DisplayWidth = 250
                mi_DisplayHeight = 60
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(210, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.Signature
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.Signature)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                ' At 40 high this is the tallest element of the first group apart from the two
                ' multi-line address boxes.
                mi_DisplayHeight = 40
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(210, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            ' Starts the label group with no border and the lighter tint; here the sample text
            ' "Amount" equals the title.
            Case cEnumB.CkElement.AmountLabel
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.AmountLabel)
                ms_DisplayText = "Amount"
                mi_DisplayWidth = 60
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopRight
            Case cEnumB.CkElement.BankNameAddress
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.BankNameAddress)
                ' Same four-line layout as CoNameAddress, but 140 wide and without a border, still
                ' 64 high and centred.
                ms_DisplayText = "Bank Name" & vbNewLine & _
                                   "Street Address" & vbNewLine & _
                                   "City, State, Zip Code" & vbNewLine & _
                                   "ABA Fraction"
                mi_DisplayWidth = 140
                mi_DisplayHeight = 64
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopCenter
            Case cEnumB.CkElement.CheckNo
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.CheckNo)
                ' Same sample text as CheckNumber, but this one is a borderless, left-aligned
                ' 60-wide label.
                ms_DisplayText = "Check No."
                mi_DisplayWidth = 60
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.DateLabel
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.DateLabel)
                ms_DisplayText = "Date"
                mi_DisplayWidth = 42
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopRight
            Case cEnumB.CkElement.Dollars
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.Dollars)
                ms_DisplayText = "Dollars"
                mi_DisplayWidth = 60
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopRight
            Case cEnumB.CkElement.MemoLabel
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.MemoLabel)
                ms_DisplayText = "Memo"
                mi_DisplayWidth = 38
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.PayToTheOrderOf2Lines
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.PayToTheOrderOf2Lines)
                ' Two lines in a 65 by 28 box; the four-line variant below trades width for height
                ' at 38 by 50.
                ms_DisplayText = "Pay to the" & vbNewLine & _
                                "Order of"
                mi_DisplayWidth = 65
                mi_DisplayHeight = 28
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.PayToTheOrderOf4Lines
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.PayToTheOrderOf4Lines)
                ms_DisplayText = "Pay" & vbNewLine & _
                                "to the" & vbNewLine & _
                                "Order" & vbNewLine & _
                                "of"
                mi_DisplayWidth = 38
                mi_DisplayHeight = 50
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            ' First of six line elements, SignatureLine through MemoLine. All are 4 high with a
            ' FixedSingle border and the title as text. Only the width varies, from 100 for
            ' DateLine to 580 for AmountInWordsLine.
            Case cEnumB.CkElement.SignatureLine
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.SignatureLine)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 4
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.DateLine
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.DateLine)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 100
                mi_DisplayHeight = 4
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.PayToLine
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.PayToLine)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 430
                mi_DisplayHeight = 4
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.AmountLine
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.AmountLine)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 130
                mi_DisplayHeight = 4
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.AmountInWordsLine
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.AmountInWordsLine)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 580
                mi_DisplayHeight = 4
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.MemoLine
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.MemoLine)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 4
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.DollarSign
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.DollarSign)
                ' The narrowest element, 15 wide, holding only "$".
                ms_DisplayText = "$"
                mi_DisplayWidth = 15
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.FromArgb(230, 255, 255)
                me_Alignment = System.Drawing.ContentAlignment.TopLeft

            ' StubCheckNo shares the title "Check Number" with CheckNumber, so the two can be told
            ' apart only by identifier, not by DisplayTitle.
            Case cEnumB.CkElement.StubCheckNo
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.StubCheckNo)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 100
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopRight
            Case cEnumB.CkElement.StubDate
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.StubDate)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 100
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopRight
            ' Both list elements are 150 high. This one is 200 wide and right-aligned;
            ' IncomeLeaveCompensationList below is 300 wide and left-aligned.
            Case cEnumB.CkElement.TaxDeductionSummaryList
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.TaxDeductionSummaryList)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 150
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopRight
            Case cEnumB.CkElement.EmployeeNumber
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.EmployeeNumber)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 100
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopRight
            Case cEnumB.CkElement.IncomeLeaveCompensationList
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.IncomeLeaveCompensationList)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 300
                mi_DisplayHeight = 150
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.StubPayee
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.StubPayee)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.SSAN
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.SSAN)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 100
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.FederalStatus
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.FederalStatus)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 100
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.FederalExemptions
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.FederalExemptions)
                ms_DisplayText = ms_DisplayTitle
                ' The exemption and allowance elements get a narrow 30-wide box, while the status
                ' elements next to them get 100.
                mi_DisplayWidth = 30
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.StateStatus
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.StateStatus)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 100
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.StateExemptions
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.StateExemptions)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 30
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.StateAllowances
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.StateAllowances)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 30
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.Department
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.Department)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft

            ' CoName, StubCoNameAddress and CoFEIN drop the border but keep White.
            ' StubCoNameAddress shows its title in a single 400 by 16 box, unlike the four-line
            ' CoNameAddress.
            Case cEnumB.CkElement.CoName
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.CoName)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.StubCoNameAddress
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.StubCoNameAddress)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 400
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.CoFEIN
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.CoFEIN)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 100
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft

            ' The four RE elements share one layout: 50 by 16, no border, left-aligned, with the
            ' title as text. Only the title differs between them.
            Case cEnumB.CkElement.REDate
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.REDate)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 50
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.REPayee
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.REPayee)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 50
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.REAmount
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.REAmount)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 50
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.REMemo
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.REMemo)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 50
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.None
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft

            Case cEnumB.CkElement.MailerCoNameAddress
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.MailerCoNameAddress)
                ms_DisplayText = "Company Name" & vbNewLine & _
                                    "Street Address" & vbNewLine & _
                                    "City, State, Zip Code"
                mi_DisplayWidth = 200
                mi_DisplayHeight = 64
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.MailerPayeeNameAddress
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.MailerPayeeNameAddress)
                ms_DisplayText = "Payee Name" & vbNewLine & _
                                    "Street Address" & vbNewLine & _
                                    "City, State, Zip Code"
                mi_DisplayWidth = 250
                mi_DisplayHeight = 60
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.MessageBox
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.MessageBox)
                ms_DisplayText = ms_DisplayTitle
                ' MessageBox is the largest element at 661 by 228.
                mi_DisplayWidth = 661
                mi_DisplayHeight = 228
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft

            ' Repeats StubPayee's 200 by 16 bordered, left-aligned layout under its own
            ' identifier.
            Case cEnumB.CkElement.InfoPayee
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.InfoPayee)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.InfoPayeeNameAddress
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.InfoPayeeNameAddress)
                ms_DisplayText = "Payee Name" & vbNewLine & _
                                    "Street Address" & vbNewLine & _
                                    "City, State, Zip Code"
                mi_DisplayWidth = 250
                mi_DisplayHeight = 60
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            ' Every Labeled Case from here to the end uses the same 200 by 16 bordered, White,
            ' left-aligned box with its title as text. A new Labeled identifier needs a Case here
            ' and one in TitleAsString; without the Case here its display fields stay at their
            ' defaults.
            Case cEnumB.CkElement.LabeledEmployeeNumber
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledEmployeeNumber)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledSSAN
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledSSAN)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledDOB
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledDOB)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledSex
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledSex)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledRace
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledRace)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledHomePhone
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledHomePhone)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledSpouse
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledSpouse)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledEmergencyPhone
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledEmergencyPhone)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledContactName
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledContactName)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledMobilePhone
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledMobilePhone)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledEmailAddress
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledEmailAddress)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledCustomField1
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledCustomField1)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledCustomField2
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledCustomField2)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledCustomField3
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledCustomField3)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledCustomField4
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledCustomField4)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledCustomField5
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledCustomField5)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledCustomField6
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledCustomField6)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledCustomField7
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledCustomField7)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledCustomField8
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledCustomField8)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledDepartment
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledDepartment)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            ' The displayed text comes from TitleAsString, so the three PrimaryJob elements show
            ' "Default Job" wording rather than their identifier names.
            Case cEnumB.CkElement.LabeledPrimaryJobCode
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledPrimaryJobCode)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledPrimaryJobClass
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledPrimaryJobClass)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledPrimaryJobCategory
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledPrimaryJobCategory)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledJobTitle
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledJobTitle)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledBadgeNumber
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledBadgeNumber)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledDateHired
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledDateHired)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledDateRehired
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledDateRehired)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledDateEvaluation
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledDateEvaluation)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledDateLastRaise
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledDateLastRaise)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledFrequency
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledFrequency)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledMemo
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledMemo)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledRANumber
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledRANumber)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledRAEligibilityDate
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledRAEligibilityDate)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledRAEnrollmentDate
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledRAEnrollmentDate)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledFedStatus
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledFedStatus)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledFedExemptions
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledFedExemptions)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledStateStatus
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledStateStatus)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledStateExemptions
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledStateExemptions)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
            Case cEnumB.CkElement.LabeledStateAllowances
                ms_DisplayTitle = TitleAsString(cEnumB.CkElement.LabeledStateAllowances)
                ms_DisplayText = ms_DisplayTitle
                mi_DisplayWidth = 200
                mi_DisplayHeight = 16
                me_DisplayBorderStyle = BorderStyle.FixedSingle
                mo_DisplayBackColor = System.Drawing.Color.White
                me_Alignment = System.Drawing.ContentAlignment.TopLeft
        End Select
    End Sub
    '
    ' Parameters, Functions and Procedures
    '
#Region "Database"
    ''' <summary>
    ''' Writes the four persisted fields to aCkElement through an adapter and command builder. It
    ''' inserts when Id is 0 and updates otherwise, and after an insert it reads the new Id back on
    ''' the same connection.
    ''' </summary>
    Public Sub Save(ByVal ao_CNN As OleDbConnection)
        Dim lt_Table As DataTable = New DataTable()
        ' The same TOP 1 query serves both branches. For an update it fetches the row to change.
        ' For an insert (Id 0) it still gives the DataTable its columns and gives the command
        ' builder the SELECT from which it derives INSERT and UPDATE commands.
        Dim ls_SQL As String = "SELECT TOP 1 *" & _
                                " FROM aCkElement" & _
                                " WHERE Id = " & mi_Id
        Dim lo_DAP As OleDbDataAdapter = _
                New OleDbDataAdapter(ls_SQL, ao_CNN)
        ' Not referenced again, but constructing it attaches it to the adapter, so Update can
        ' generate its statements; generating an UPDATE needs the SELECT to return key column
        ' information.
        Dim lo_CMB As New OleDbCommandBuilder(lo_DAP)
        ' Fill opens and closes the connection itself if it was closed, but the later
        ' ExecuteScalar for a new Id needs the connection open.
        lo_DAP.Fill(lt_Table)
        Dim lo_DRW As DataRow
        ' Chooses insert or update from mi_Id. For a nonzero Id whose row no longer exists,
        ' Rows(0) throws because the filled table is empty.
        If mi_Id = 0 Then
            lo_DRW = lt_Table.NewRow()
        Else
            lo_DRW = lt_Table.Rows(0)
        End If
        ' Id is not assigned here; on an insert the database supplies it, and the follow-up query
        ' below reads it back.
        lo_DRW("IdCkBlock") = mi_IdCkBlock
        lo_DRW("Identifier") = me_Identifier
        lo_DRW("XPosition") = mi_X
        lo_DRW("YPosition") = mi_Y
        ' Only a new row must be added to the table. An existing row already belongs to it, and
        ' assigning its columns marks it Modified, so Update picks it up without this step.
        If mi_Id = 0 Then
            lt_Table.Rows.Add(lo_DRW)
        End If
        ' Sends an INSERT for an added row or an UPDATE for a modified one, using the commands the
        ' builder generated.
        lo_DAP.Update(lt_Table)
        If mi_Id = 0 Then
            'Get New ID
            ls_SQL = "SELECT @@IDENTITY AS IdNew FROM aCkElement"
            Dim lo_CMS As OleDbCommand = New OleDbCommand(ls_SQL, ao_CNN)
            ' The returned Object is converted implicitly to Integer. Storing the new key makes
            ' the next Save on this element take the update branch instead of inserting another
            ' row.
            mi_Id = lo_CMS.ExecuteScalar()
        End If
        ' Like the constructor, this clears only the local parameter; the caller's connection
        ' stays as it was.
        ao_CNN = Nothing
    End Sub

    ''' <summary>
    ''' Removes the row whose Id equals mi_Id; with Id 0 it targets a row with Id 0. When no row
    ''' matches, ExecuteNonQuery affects nothing and raises no error. mi_Id and every other field
    ''' keep their values afterwards, so the object still reports the deleted Id.
    ''' </summary>
    Public Sub Delete(ByVal ao_CNN As OleDbConnection)
        Dim ls_SQL As String = "DELETE FROM aCkElement" & _
                " WHERE Id = " & mi_Id
        Dim lo_CMS As OleDbCommand = _
            New OleDbCommand(ls_SQL, ao_CNN)
        lo_CMS.ExecuteNonQuery()
        ao_CNN = Nothing
    End Sub
#End Region
    ''' <summary>
    ''' Shared lookup from identifier to a readable title, callable without an instance;
    ''' SetDisplayFactors builds every DisplayTitle from it. Titles are not unique: Date, DateLabel,
    ''' StubDate and REDate all return "Date", and Payee, StubPayee and InfoPayee all return
    ''' "Payee".
    ''' </summary>
    Public Shared Function TitleAsString(ByVal ae_Identifier As cEnumB.CkElement) As String
        Select Case ae_Identifier
            Case cEnumB.CkElement.AmountInWords
                Return "Amount in Words"
            Case cEnumB.CkElement.Amount
                Return "Amount with Dollar Sign"
            Case cEnumB.CkElement.AmountAsNumber
                Return "Amount without Dollar Sign"

            Case cEnumB.CkElement.CheckNumber
                Return "Check Number"
            Case cEnumB.CkElement.CheckNumberLabeled
                Return "Check Number with Label"

            Case cEnumB.CkElement.CoNameAddress
                Return "Company Name and Address"
            Case cEnumB.CkElement.Date
                Return "Date"
            Case cEnumB.CkElement.Memo
                Return "Memo"
            Case cEnumB.CkElement.Payee
                Return "Payee"
            Case cEnumB.CkElement.PayeeNameAddress
                Return "Payee Name and Address"
            Case cEnumB.CkElement.Signature
                Return "Signature Block"

            ' In this group the title doubles as sample text, except for BankNameAddress, the two
            ' Pay to the Order of variants and DollarSign, whose sample text SetDisplayFactors
            ' writes out itself.
            Case cEnumB.CkElement.AmountLabel
                Return "Amount"
            Case cEnumB.CkElement.BankNameAddress
                Return "Bank Name and Address"
            Case cEnumB.CkElement.CheckNo
                Return "Check No."
            Case cEnumB.CkElement.DateLabel
                Return "Date"
            Case cEnumB.CkElement.Dollars
                Return "Dollars"
            Case cEnumB.CkElement.MemoLabel
                Return "Memo"
            Case cEnumB.CkElement.PayToTheOrderOf2Lines
                Return "Pay to the Order of (2 Lines)"
            Case cEnumB.CkElement.PayToTheOrderOf4Lines
                Return "Pay to the Order of (4 Lines)"
            Case cEnumB.CkElement.SignatureLine
                Return "Signature Line"
            Case cEnumB.CkElement.DateLine
                Return "Date Line"
            Case cEnumB.CkElement.PayToLine
                Return "Pay To Line"
            Case cEnumB.CkElement.AmountLine
                Return "Amount Line (Number)"
            Case cEnumB.CkElement.AmountInWordsLine
                Return "Amount Line (Script)"
            Case cEnumB.CkElement.MemoLine
                Return "Memo Line"
            Case cEnumB.CkElement.DollarSign
                Return "Dollar Sign ($)"

            ' These titles repeat earlier ones: StubCheckNo gives "Check Number" and StubDate
            ' gives "Date", the same strings as CheckNumber and Date.
            Case cEnumB.CkElement.StubCheckNo
                Return "Check Number"
            Case cEnumB.CkElement.StubDate
                Return "Date"
            Case cEnumB.CkElement.TaxDeductionSummaryList
                Return "Tax, Deduction, and Summary List"
            Case cEnumB.CkElement.EmployeeNumber
                Return "Employee No."
            Case cEnumB.CkElement.IncomeLeaveCompensationList
                Return "Income, Leave, and Compensation List"
            Case cEnumB.CkElement.StubPayee
                Return "Payee"
            Case cEnumB.CkElement.SSAN
                Return "SSAN"
            Case cEnumB.CkElement.FederalStatus
                ' The status, exemption and allowance titles end with a colon. SetDisplayFactors
                ' shows each title itself as the element's text, so the colon appears on screen.
                Return "Federal Status:"
            Case cEnumB.CkElement.FederalExemptions
                Return "Federal Exemptions:"
            Case cEnumB.CkElement.StateStatus
                Return "State Status:"
            Case cEnumB.CkElement.StateExemptions
                Return "State Exemptions:"
            Case cEnumB.CkElement.StateAllowances
                Return "State Allowances:"
            Case cEnumB.CkElement.Department
                Return "Department"

            Case cEnumB.CkElement.CoName
                Return "Company Name"
            Case cEnumB.CkElement.StubCoNameAddress
                Return "Company Name and Address"
            Case cEnumB.CkElement.CoFEIN
                Return "Company FEIN"

            Case cEnumB.CkElement.REDate
                Return "Date"
            Case cEnumB.CkElement.REPayee
                ' REPayee is the one RE title that differs from the word after the prefix: it
                ' returns "To".
                Return "To"
            Case cEnumB.CkElement.REAmount
                Return "Amount"
            Case cEnumB.CkElement.REMemo
                Return "Memo"

            Case cEnumB.CkElement.MailerCoNameAddress
                Return "Company Name and Address"
            Case cEnumB.CkElement.MailerPayeeNameAddress
                Return "Payee Name and Address"
            Case cEnumB.CkElement.MessageBox
                Return "Message Box"

            Case cEnumB.CkElement.InfoPayee
                Return "Payee"
            Case cEnumB.CkElement.InfoPayeeNameAddress
                Return "Payee Name and Address"
            Case cEnumB.CkElement.LabeledEmployeeNumber
                ' Every Labeled title starts with "Labeled" and ends with a colon, and that whole
                ' string becomes the element's display text.
                Return "Labeled Employee Number:"
            Case cEnumB.CkElement.LabeledSSAN
                Return "Labeled Social Security:"
            Case cEnumB.CkElement.LabeledDOB
                Return "Labeled Date of Birth:"
            Case cEnumB.CkElement.LabeledSex
                Return "Labeled Sex:"
            Case cEnumB.CkElement.LabeledRace
                Return "Labeled Race:"
            Case cEnumB.CkElement.LabeledHomePhone
                Return "Labeled Home Phone:"
            Case cEnumB.CkElement.LabeledSpouse
                Return "Labeled Spouse:"
            Case cEnumB.CkElement.LabeledEmergencyPhone
                Return "Labeled Emergency Phone:"
            Case cEnumB.CkElement.LabeledContactName
                Return "Labeled Contact Name:"
            Case cEnumB.CkElement.LabeledMobilePhone
                Return "Labeled Mobile Phone:"
            Case cEnumB.CkElement.LabeledEmailAddress
                Return "Labeled Email Address:"
            Case cEnumB.CkElement.LabeledCustomField1
                Return "Labeled Custom Field 1:"
            Case cEnumB.CkElement.LabeledCustomField2
                Return "Labeled Custom Field 2:"
            Case cEnumB.CkElement.LabeledCustomField3
                Return "Labeled Custom Field 3:"
            Case cEnumB.CkElement.LabeledCustomField4
                Return "Labeled Custom Field 4:"
            Case cEnumB.CkElement.LabeledCustomField5
                Return "Labeled Custom Field 5:"
            Case cEnumB.CkElement.LabeledCustomField6
                Return "Labeled Custom Field 6:"
            Case cEnumB.CkElement.LabeledCustomField7
                Return "Labeled Custom Field 7:"
            Case cEnumB.CkElement.LabeledCustomField8
                Return "Labeled Custom Field 8:"
            Case cEnumB.CkElement.LabeledDepartment
                Return "Labeled Department:"
            Case cEnumB.CkElement.LabeledPrimaryJobCode
                ' The three PrimaryJob identifiers return "Default Job" titles, so the wording
                ' does not follow the identifier names.
                Return "Labeled Default Job Code:"
            Case cEnumB.CkElement.LabeledPrimaryJobClass
                Return "Labeled Default Job Class:"
            Case cEnumB.CkElement.LabeledPrimaryJobCategory
                Return "Labeled Default Job Category:"
            Case cEnumB.CkElement.LabeledJobTitle
                Return "Labeled Job Title:"
            Case cEnumB.CkElement.LabeledBadgeNumber
                Return "Labeled Badge Number:"
            Case cEnumB.CkElement.LabeledDateHired
                Return "Labeled Date Hired:"
            Case cEnumB.CkElement.LabeledDateRehired
                Return "Labeled Date Rehired:"
            Case cEnumB.CkElement.LabeledDateEvaluation
                Return "Labeled Evaluation Date:"
            Case cEnumB.CkElement.LabeledDateLastRaise
                Return "Labeled Date of Last Raise:"
            Case cEnumB.CkElement.LabeledFrequency
                Return "Labeled Frequency:"
            Case cEnumB.CkElement.LabeledMemo
                Return "Labeled Check Memo:"
            Case cEnumB.CkElement.LabeledRANumber
                Return "Labeled Retirement Account No:"
            Case cEnumB.CkElement.LabeledRAEligibilityDate
                Return "Labeled Eligibility Date:"
            Case cEnumB.CkElement.LabeledRAEnrollmentDate
                Return "Labeled Enrollment Date:"
            Case cEnumB.CkElement.LabeledFedStatus
                Return "Labeled Federal Status:"
            Case cEnumB.CkElement.LabeledFedExemptions
                Return "Labeled Federal Exemptions:"
            Case cEnumB.CkElement.LabeledStateStatus
                Return "Labeled State Status:"
            Case cEnumB.CkElement.LabeledStateExemptions
                Return "Labeled State Exemptions:"
            Case cEnumB.CkElement.LabeledStateAllowances
                Return "Labeled State Allowances:"
        End Select
        ' Reached for any identifier without a Case above, such as a loaded number that matches no
        ' enum member; the caller then gets an empty string rather than Nothing.
        Return ""
    End Function
    '
    ' Properties
    '
#Region "Properties: Database Settings"
    '
    ' Id
    '
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal ai_Id As Integer)
            ' A nonzero Id makes the next Save update that row, and 0 makes it insert a new one.
            ' Other fields are not reloaded, so Save writes this object's current values over
            ' whatever row the Id names.
            mi_Id = ai_Id
        End Set
    End Property
    '
    ' Status
    '
    Public Property Status() As cEnum.Status
        Get
            Return me_Status
        End Get
        Set(ByVal ae_Status As cEnum.Status)
            ' Stored only; no method here reacts to the status or saves it.
            me_Status = ae_Status
        End Set
    End Property

    '
    ' IdCkBlock
    '
    Public Property IdCkBlock() As Integer
        Get
            Return mi_IdCkBlock
        End Get
        Set(ByVal ai_IdCkBlock As Integer)
            ' Reaches the database only on the next Save.
            mi_IdCkBlock = ai_IdCkBlock
        End Set
    End Property

    '
    ' Identifier
    '
    Public Property Identifier() As cEnumB.CkElement
        Get
            Return me_Identifier
        End Get
        Set(ByVal ai_Identifier As cEnumB.CkElement)
            ' Only assigns the field, because SetDisplayFactors is private and not called here.
            ' DisplayWidth, DisplayText and the other display values still describe the identifier
            ' the element was constructed with, while Save writes the new one. A new instance
            ' built with the new identifier gives matching display values.
            me_Identifier = ai_Identifier
        End Set
    End Property
    '
    ' X
    '
    Public Property X() As Integer
        Get
            Return mi_X
        End Get
        Set(ByVal ai_X As Integer)
            ' Accepted without validation and written to XPosition on the next Save.
            mi_X = ai_X
        End Set
    End Property
    '
    ' Y
    '
    Public Property Y() As Integer
        Get
            Return mi_Y
        End Get
        Set(ByVal ai_Y As Integer)
            ' Accepted without validation and written to YPosition on the next Save.
            mi_Y = ai_Y
        End Set
    End Property
#End Region
#Region "Properties: Display Settings"
    '
    ' Alignment
    '
    Public ReadOnly Property Alignment() As System.Drawing.ContentAlignment
        Get
            ' Read-only, like the other display values; only SetDisplayFactors, run by the
            ' constructors, changes it.
            Return me_Alignment
        End Get
    End Property
    '
    ' DisplayWidth
    '
    Public ReadOnly Property DisplayWidth() As Integer
        Get
            ' 0 when the identifier matched no Case in SetDisplayFactors.
            Return mi_DisplayWidth
        End Get
    End Property
    '
    ' DisplayHeight
    '
    Public ReadOnly Property DisplayHeight() As Integer
        Get
            Return mi_DisplayHeight
        End Get
    End Property
    '
    ' DisplayTitle
    '
    Public ReadOnly Property DisplayTitle() As String
        Get
            ' Nothing, not an empty string, when the identifier matched no Case in
            ' SetDisplayFactors, even though TitleAsString would return "" for it.
            Return ms_DisplayTitle
        End Get
    End Property
    '
    ' DisplayText
    '
    Public ReadOnly Property DisplayText() As String
        Get
            ' May differ from DisplayTitle: for Amount the title is "Amount with Dollar Sign"
            ' while the text is "$***0.00".
            Return ms_DisplayText
        End Get
    End Property
    '
    ' DisplayBackColor
    '
    Public ReadOnly Property DisplayBackColor() As System.Drawing.Color
        Get
            ' Color.Empty when the identifier matched no Case.
            Return mo_DisplayBackColor
        End Get
    End Property
    '
    ' DisplayBorderStyle
    '
    Public ReadOnly Property DisplayBorderStyle() As BorderStyle
        Get
            ' BorderStyle.None, the enum's zero value, when the identifier matched no Case.
            Return me_DisplayBorderStyle
        End Get
    End Property
    '
    ' Index
    '
    Public Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal ai_Index As Integer)
            ' Not loaded or saved, so a reloaded element always starts at 0.
            mi_Index = ai_Index
        End Set
    End Property
    '
    ' Selected
    '
    Public Property Selected() As Boolean
        Get
            Return mb_Selected
        End Get
        Set(ByVal ab_Selected As Boolean)
            ' Not persisted, so a reloaded element always starts unselected.
            mb_Selected = ab_Selected
        End Set
    End Property
#End Region
End Class
