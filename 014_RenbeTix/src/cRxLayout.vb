''' <summary>
''' Holds the print layout for one report: title style, three fonts, paper, copies and margins, plus
''' page and usable sizes derived from them. The three-argument constructor reads the aRpLayout row
''' keyed by identifier, state and reference id through the shared command on gu_Core. When no row
''' matches, it falls back to the row whose identifier is RpIdentifier.None. It then derives the
''' page size, usable area and first printing position. Save writes the stored settings back under
''' the same three keys, updating the matching row or inserting one; property setters only store
''' values, so derived sizes are not recomputed after construction.
''' </summary>
Public Class cRxLayout

#Region " Constructor Members "

  ''' <summary>
  ''' Builds an empty layout without touching the database, so fonts stay Nothing and every number
  ''' stays zero until properties are set.
  ''' </summary>
  Public Sub New()

    '//-----------------------------------------------------------------
    '// Purpose: Initialize class
    '//-----------------------------------------------------------------

    MyBase.New()

  End Sub

  ''' <summary>
  ''' The three arguments are kept in fields so that Save later targets the same row they selected
  ''' here.
  ''' </summary>
  Public Sub New(ByVal ae_Identifier As Support.cEnumR.RpIdentifier, ByVal as_State As String, ByVal ai_IdRef As Integer)

    '//-----------------------------------------------------------------
    '// Purpose: Initialize class
    '//-----------------------------------------------------------------
    Dim lo_Dr As OleDb.OleDbDataReader

    me_Identifier = ae_Identifier
    ms_State = as_State
    mi_IdRef = ai_IdRef

    Try

      With gu_Core

        ' State is the only text key, so its single quotes are doubled to keep the literal intact;
        ' the identifier enum is concatenated as its number.
        .Co.Cmd.CommandText = "SELECT * FROM aRpLayout WHERE Identifier = " & ae_Identifier & " AND State = '" & Replace(as_State, "'", "''") & "'" & _
                                    " AND IdRef = " & ai_IdRef
        lo_Dr = .Co.Cmd.ExecuteReader

        ' Only the first matching row is read; any further rows with the same keys are ignored.
        If lo_Dr.HasRows() Then

          lo_Dr.Read()

          'Begin assignment process
          Me.TitleStyle = lo_Dr("TitleStyle")
          ' The date format comes from the shared core settings rather than from the row, and Save
          ' does not write it back.
          Me.DateFormat = .Co.DateFormat
          Me.IncludeDateStamp = CBool(lo_Dr("IncludeDateStamp"))
          Me.IncludePageNumber = CBool(lo_Dr("IncludePageNumber"))
          Dim fontName As String = CStr(lo_Dr("TitleFontName"))
          Dim fontSize As Single = CSng(lo_Dr("TitleFontSize"))
          Dim fontStyleValue As FontStyle = CInt(lo_Dr("TitleFontStyle"))
          ' Each font's line spacing from GetHeight is kept alongside it, so callers can advance
          ' lines without measuring again.
          mo_TitleFont = New Font(fontName, fontSize, fontStyleValue)
          Me.TitleY = mo_TitleFont.GetHeight()

          fontName = CStr(lo_Dr("HeadingFontName"))
          fontSize = CSng(lo_Dr("HeadingFontSize"))
          fontStyleValue = lo_Dr("HeadingFontStyle")
          mo_HeadingFont = New Font(fontName, fontSize, fontStyleValue)
          Me.HeadingY = mo_HeadingFont.GetHeight()

          fontName = CStr(lo_Dr("BodyFontName"))
          fontSize = CSng(lo_Dr("BodyFontSize"))
          fontStyleValue = CInt(lo_Dr("BodyFontStyle"))
          mo_BodyFont = New Font(fontName, fontSize, fontStyleValue)
          Me.BodyY = mo_BodyFont.GetHeight()
          Me.PaperSizeKind = CType(lo_Dr("PaperSizeKind"), System.Drawing.Printing.PaperKind)
          Me.PaperSourceKind = CInt(lo_Dr("PaperSourceKind"))
          Me.PaperSourceName = CStr(lo_Dr("PaperSourceName"))
          Me.Landscape = CBool(lo_Dr("Landscape"))
          Me.Copies = CInt(lo_Dr("Copies"))
          Me.LeftMargin = CInt(lo_Dr("LeftMargin"))
          Me.TopMargin = CInt(lo_Dr("TopMargin"))
          Me.RightMargin = CInt(lo_Dr("RightMargin"))
          Me.BottomMargin = CInt(lo_Dr("BottomMargin"))

        Else
          ' The reader is closed before LoadDefault runs because that method reuses the same
          ' shared command for its own query.
          lo_Dr.Close()
          Me.LoadDefault()
        End If

      End With

      ' Legal paper gets a long side of 1400 and every other paper kind 1100, with 850 as the
      ' short side; Landscape decides which one is the height. If neither the keyed row nor the
      ' default row exists, Landscape is False and the page becomes 850 wide by 1100 high.
      If CInt(Me.PaperSizeKind) = Drawing.Printing.PaperKind.Legal Then
        If Landscape Then
          PageHeight = 850
          PageWidth = 1400
        Else
          PageHeight = 1400
          PageWidth = 850
        End If
      Else

        If Landscape Then
          PageHeight = 850
          PageWidth = 1100
        Else
          PageHeight = 1100
          PageWidth = 850
        End If

      End If

      ' The usable area is the page less its margins; for example, a non-Legal portrait page with
      ' top and bottom margins of 50 gives 1100 - 50 - 50 = 1000.
      mr_UsableHeight = mr_PageHeight - mi_TopMargin - mi_BottomMargin
      mr_UsableWidth = mr_PageWidth - mi_LeftMargin - mi_RightMargin

      ' The body starts three title line heights down plus 10, then adds a style-dependent amount:
      ' with a TitleY of 20 and style OkLeft this is 20 * 3 + 10 + 20 = 90. A style not listed
      ' below adds nothing.
      StartPosition = TitleY * 3 + 10
      Select Case TitleStyle
        Case Support.cEnumR.RpTitleStyle.AboveDate : StartPosition += 10
        Case Support.cEnumR.RpTitleStyle.Left : StartPosition += 10
        Case Support.cEnumR.RpTitleStyle.Ok : StartPosition += 10
        Case Support.cEnumR.RpTitleStyle.OkLeft : StartPosition += 20
        Case Support.cEnumR.RpTitleStyle.Right : StartPosition += 10
        Case Support.cEnumR.RpTitleStyle.OkRight : StartPosition += 20
        Case Support.cEnumR.RpTitleStyle.OkUnderline1 : StartPosition += 0
        Case Support.cEnumR.RpTitleStyle.OkUnderline2 : StartPosition += 0
        Case Support.cEnumR.RpTitleStyle.None : StartPosition += 12
      End Select

    Catch
      '//-----------------------------------------------------------------
      '// Purpose: Pass the error to the caller
      '//-----------------------------------------------------------------
      Throw

    Finally
      ' On the success path the reader is still open here, so this is where it gets closed; the
      ' Nothing check covers ExecuteReader failing before the reader was assigned.
      If Not lo_Dr Is Nothing AndAlso Not lo_Dr.IsClosed Then lo_Dr.Close()
    End Try

  End Sub

#End Region

#Region " Private Members "

  ''' <summary>
  ''' Fills the same settings as the constructor from the row whose Identifier is RpIdentifier.None,
  ''' ignoring state and reference id. If that row is missing too, nothing is assigned and the
  ''' fields keep their defaults.
  ''' </summary>
  Private Sub LoadDefault()

    '//-----------------------------------------------------------------
    '// Purpose: Load the default layout
    '//           Default identifier = cEnumR.RpIdentifier.None
    '//-----------------------------------------------------------------
    Dim lo_Dr As OleDb.OleDbDataReader

    ' IsDefault is set before the query, so it reports True even when no default row is found or
    ' the query throws.
    mb_IsDefault = True

    Try
      With gu_Core

        ' There is no TOP clause, so when several default rows exist, the first one the provider
        ' returns is used.
        .Co.Cmd.CommandText = "SELECT * FROM aRpLayout WHERE (Identifier = " & _
          Support.cEnumR.RpIdentifier.None & ") "

        lo_Dr = .Co.Cmd.ExecuteReader

        If lo_Dr.HasRows() Then

          lo_Dr.Read()

          'Begin assignment process
          Me.TitleStyle = lo_Dr("TitleStyle")
          Me.DateFormat = .Co.DateFormat
          Me.IncludeDateStamp = CBool(lo_Dr("IncludeDateStamp"))
          Me.IncludePageNumber = CBool(lo_Dr("IncludePageNumber"))
          Dim fontName As String = CStr(lo_Dr("TitleFontName"))
          Dim fontSize As Single = CSng(lo_Dr("TitleFontSize"))
          Dim fontStyleValue As FontStyle = CInt(lo_Dr("TitleFontStyle"))
          ' Unlike the constructor, the fonts are assigned through their properties, which store
          ' into the same fields read on the next line.
          Me.TitleFont = New Font(fontName, fontSize, fontStyleValue)
          Me.TitleY = mo_TitleFont.GetHeight()
          fontName = CStr(lo_Dr("HeadingFontName"))
          fontSize = CSng(lo_Dr("HeadingFontSize"))
          fontStyleValue = CInt(lo_Dr("HeadingFontStyle"))
          Me.HeadingFont = New Font(fontName, fontSize, fontStyleValue)
          Me.HeadingY = mo_HeadingFont.GetHeight()
          fontName = CStr(lo_Dr("BodyFontName"))
          fontSize = CSng(lo_Dr("BodyFontSize"))
          fontStyleValue = CInt(lo_Dr("BodyFontStyle"))
          Me.BodyFont = New Font(fontName, fontSize, fontStyleValue)
          Me.BodyY = mo_BodyFont.GetHeight()
          Me.PaperSizeKind = CType(lo_Dr("PaperSizeKind"), System.Drawing.Printing.PaperKind)
          Me.PaperSourceKind = CInt(lo_Dr("PaperSourceKind"))
          Me.PaperSourceName = CStr(lo_Dr("PaperSourceName"))
          Me.Landscape = CBool(lo_Dr("Landscape"))
          Me.Copies = CInt(lo_Dr("Copies"))
          Me.LeftMargin = CInt(lo_Dr("LeftMargin"))
          Me.TopMargin = CInt(lo_Dr("TopMargin"))
          Me.RightMargin = CInt(lo_Dr("RightMargin"))
          Me.BottomMargin = CInt(lo_Dr("BottomMargin"))
          ' Closing here on the success path leaves the Finally check with nothing to do.
          lo_Dr.Close()

        End If

      End With

    Catch
      '//-----------------------------------------------------------------
      '// Purpose: Pass the error to the caller
      '//-----------------------------------------------------------------
      Throw

    Finally
      If Not lo_Dr Is Nothing AndAlso Not lo_Dr.IsClosed Then lo_Dr.Close()
    End Try

  End Sub

#End Region

#Region " Public Methods "

  ''' <summary>
  ''' Writes the key fields and each stored setting back to aRpLayout; derived values such as page
  ''' size, usable area, start position and the date format are not saved. The matching row is
  ''' loaded into a DataTable, edited or added, and then sent by the adapter. All three fonts must
  ''' be set, since their name, size and style are read.
  ''' </summary>
  Public Sub Save()

    '//-----------------------------------------------------------------
    '// Purpose: Save layout.
    '//-----------------------------------------------------------------

    gu_Core.Co.Cmd.CommandText = "SELECT TOP 1 * FROM aRpLayout WHERE Identifier = " & me_Identifier & " AND State = '" & Replace(ms_State, "'", "''") & "'" & _
                                " AND IdRef = " & mi_IdRef

    Dim u_Da As New OleDb.OleDbDataAdapter
    ' The shared command object becomes the adapter's select command, so the text set above is
    ' also what the command builder uses to derive its insert and update statements.
    u_Da.SelectCommand = gu_Core.Co.Cmd
    Dim u_CommandBuilder As New OleDb.OleDbCommandBuilder(u_Da)
    Dim b_Add As Boolean
    Dim u_Dr As DataRow
    Dim u_Dt As New DataTable
    u_Da.Fill(u_Dt)

    ' No stored row for these keys means an insert; otherwise the first row is edited in place and
    ' the change becomes an update.
    If u_Dt.Rows.Count = 0 Then
      u_Dr = u_Dt.NewRow()
      b_Add = True
    Else
      u_Dr = u_Dt.Rows(0)
      b_Add = False
    End If

    u_Dr("Identifier") = me_Identifier
    u_Dr("State") = ms_State
    u_Dr("IdRef") = mi_IdRef
    u_Dr("TitleStyle") = me_TitleStyle
    u_Dr("IncludeDateStamp") = mb_IncludeDateStamp
    u_Dr("IncludePageNumber") = mb_IncludePageNumber
    u_Dr("TitleFontName") = mo_TitleFont.Name
    u_Dr("TitleFontSize") = mo_TitleFont.Size
    ' Both loaders read this column back as an Integer and convert it to FontStyle.
    u_Dr("TitleFontStyle") = mo_TitleFont.Style
    u_Dr("HeadingFontName") = mo_HeadingFont.Name
    u_Dr("HeadingFontSize") = mo_HeadingFont.Size
    u_Dr("HeadingFontStyle") = mo_HeadingFont.Style
    u_Dr("BodyFontName") = mo_BodyFont.Name
    u_Dr("BodyFontSize") = mo_BodyFont.Size
    u_Dr("BodyFontStyle") = mo_BodyFont.Style
    u_Dr("PaperSizeKind") = me_PaperSizeKind
    u_Dr("PaperSourceKind") = mi_PaperSourceKind
    u_Dr("PaperSourceName") = ms_PaperSourceName
    u_Dr("Landscape") = mb_Landscape
    u_Dr("Copies") = mi_Copies
    u_Dr("LeftMargin") = mi_LeftMargin
    u_Dr("TopMargin") = mi_TopMargin
    u_Dr("RightMargin") = mi_RightMargin
    u_Dr("BottomMargin") = mi_BottomMargin

    ' A new row has to be added to the table before Update, or the adapter would find no change to
    ' send.
    If b_Add Then u_Dt.Rows.Add(u_Dr)

    u_Da.Update(u_Dt)

  End Sub

#End Region

#Region " Properties "

  ''' <summary>
  ''' True once LoadDefault has run, which happens only when the constructor found no row for its
  ''' keys.
  ''' </summary>
  Public ReadOnly Property IsDefault() As Boolean
    Get
      Return mb_IsDefault
    End Get
  End Property

  Public Property TitleStyle() As Support.cEnumR.RpTitleStyle
    Get
      Return Me.me_TitleStyle
    End Get
    Set(ByVal Value As Support.cEnumR.RpTitleStyle)
      Me.me_TitleStyle = Value
    End Set
  End Property

  Public Property DateFormat() As String
    Get
      Return Me.ms_DateFormat
    End Get
    Set(ByVal Value As String)
      Me.ms_DateFormat = Value
    End Set
  End Property

  Public Property IncludePageNumber() As Boolean
    Get
      Return Me.mb_IncludePageNumber
    End Get
    Set(ByVal Value As Boolean)
      Me.mb_IncludePageNumber = Value
    End Set
  End Property

  Public Property IncludeDateStamp() As Boolean
    Get
      Return Me.mb_IncludeDateStamp
    End Get
    Set(ByVal Value As Boolean)
      Me.mb_IncludeDateStamp = Value
    End Set
  End Property

  ''' <summary>
  ''' Set by the constructor from TitleY and TitleStyle; changing either one later does not update
  ''' it.
  ''' </summary>
  Public Property StartPosition() As Single
    Get
      Return Me.mr_StartPosition
    End Get
    Set(ByVal Value As Single)
      Me.mr_StartPosition = Value
    End Set
  End Property

  Public Property TitleFont() As Font
    Get
      Return Me.mo_TitleFont
    End Get
    Set(ByVal Value As Font)
      Me.mo_TitleFont = Value
    End Set
  End Property

  ''' <summary>
  ''' Line spacing of TitleFont measured at load; assigning a new TitleFont does not refresh it, and
  ''' the same holds for HeadingY and BodyY.
  ''' </summary>
  Public Property TitleY() As Single
    Get
      Return Me.mr_TitleY
    End Get
    Set(ByVal Value As Single)
      Me.mr_TitleY = Value
    End Set
  End Property

  Public Property HeadingFont() As Font
    Get
      Return Me.mo_HeadingFont
    End Get
    Set(ByVal Value As Font)
      Me.mo_HeadingFont = Value
    End Set
  End Property

  Public Property HeadingY() As Single
    Get
      Return Me.mr_HeadingY
    End Get
    Set(ByVal Value As Single)
      Me.mr_HeadingY = Value
    End Set
  End Property

  Public Property BodyFont() As Font
    Get
      Return Me.mo_BodyFont
    End Get
    Set(ByVal Value As Font)
      Me.mo_BodyFont = Value
    End Set
  End Property

  Public Property BodyY() As Single
    Get
      Return Me.mr_BodyY
    End Get
    Set(ByVal Value As Single)
      Me.mr_BodyY = Value
    End Set
  End Property

  Public Property PaperSizeKind() As System.Drawing.Printing.PaperKind
    Get
      Return Me.me_PaperSizeKind
    End Get
    Set(ByVal Value As System.Drawing.Printing.PaperKind)
      Me.me_PaperSizeKind = Value
    End Set
  End Property

  Public Property PaperSourceKind() As Integer
    Get
      Return Me.mi_PaperSourceKind
    End Get
    Set(ByVal Value As Integer)
      Me.mi_PaperSourceKind = Value
    End Set
  End Property

  Public Property PaperSourceName() As String
    Get
      Return Me.ms_PaperSourceName
    End Get
    Set(ByVal Value As String)
      Me.ms_PaperSourceName = Value
    End Set
  End Property

  Public Property Landscape() As Boolean
    Get
      Return Me.mb_Landscape
    End Get
    Set(ByVal Value As Boolean)
      Me.mb_Landscape = Value
    End Set
  End Property

  Public Property Copies() As Integer
    Get
      Return Me.mi_Copies
    End Get
    Set(ByVal Value As Integer)
      Me.mi_Copies = Value
    End Set
  End Property

  Public Property LeftMargin() As Integer
    Get
      Return Me.mi_LeftMargin
    End Get
    Set(ByVal Value As Integer)
      Me.mi_LeftMargin = Value
    End Set
  End Property

  Public Property RightMargin() As Integer
    Get
      Return Me.mi_RightMargin
    End Get
    Set(ByVal Value As Integer)
      Me.mi_RightMargin = Value
    End Set
  End Property

  Public Property TopMargin() As Integer
    Get
      Return Me.mi_TopMargin
    End Get
    Set(ByVal Value As Integer)
      Me.mi_TopMargin = Value
    End Set
  End Property

  Public Property BottomMargin() As Integer
    Get
      Return Me.mi_BottomMargin
    End Get
    Set(ByVal Value As Integer)
      Me.mi_BottomMargin = Value
    End Set
  End Property

  ''' <summary>
  ''' Derived in the constructor from PaperSizeKind and Landscape; setting those later leaves this
  ''' value unchanged, and the same holds for PageWidth.
  ''' </summary>
  Public Property PageHeight() As Single
    Get
      Return mr_PageHeight
    End Get
    Set(ByVal Value As Single)
      mr_PageHeight = Value
    End Set
  End Property

  Public Property PageWidth() As Single
    Get
      Return mr_PageWidth
    End Get
    Set(ByVal Value As Single)
      mr_PageWidth = Value
    End Set
  End Property

  ''' <summary>
  ''' Page height minus the top and bottom margins at construction time; it is not recomputed when
  ''' margins change, and the same holds for UsableWidth.
  ''' </summary>
  Public Property UsableHeight() As Single
    Get
      Return mr_UsableHeight
    End Get
    Set(ByVal Value As Single)
      mr_UsableHeight = Value
    End Set
  End Property

  Public Property UsableWidth() As Single
    Get
      Return mr_UsableWidth
    End Get
    Set(ByVal Value As Single)
      mr_UsableWidth = Value
    End Set
  End Property

#End Region

#Region " Private Data Members "

  ''' <summary>
  ''' Together with ms_State and mi_IdRef, this forms the key that the constructor reads by and that
  ''' Save writes under.
  ''' </summary>
  Private me_Identifier As Support.cEnumR.RpIdentifier
  Private ms_State As String
  Private mi_IdRef As Integer
  Private mb_IsDefault As Boolean = False
  Private me_TitleStyle As Support.cEnumR.RpTitleStyle
  Private ms_DateFormat As String
  Private mb_IncludeDateStamp As Boolean
  Private mb_IncludePageNumber As Boolean
  Private mr_StartPosition As Single
  Private mo_TitleFont As Font
  Private mo_HeadingFont As Font
  Private mo_BodyFont As Font
  Private mr_TitleY As Single
  Private mr_HeadingY As Single
  Private mr_BodyY As Single
  Private me_PaperSizeKind As System.Drawing.Printing.PaperKind
  Private mi_PaperSourceKind As Integer
  Private ms_PaperSourceName As String
  Private mb_Landscape As Boolean
  Private mi_Copies As Integer
  Private mi_LeftMargin As Integer
  Private mi_RightMargin As Integer
  Private mi_TopMargin As Integer
  Private mi_BottomMargin As Integer
  Private mr_PageHeight As Single
  Private mr_PageWidth As Single
  Private mr_UsableHeight As Single
  Private mr_UsableWidth As Single

#End Region

End Class
