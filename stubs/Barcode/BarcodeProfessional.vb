' Stand-in for the third-party WinForms barcode control Neodynamic.WinControls.BarcodeProfessional
' (class BarcodeProfessional and enum Symbology), which no package registry here serves. It has only the
' members the forms and reports set and call (009_RenbeTixTaxForms, 010_RenbeTixPrint, 014_RenbeTix and their
' designer files): Code, Symbology, DisplayCode, BarHeight, AddChecksum, AutoSize, DrawOnCanvas(Graphics, PointF,
' Single) and the Control members the designers set (BackColor, ForeColor, Location, Name, Size, TabIndex, Text).
' The bar patterns come from ZXing.Net's one-dimensional writers; the bars are drawn here with FillRectangle.
'
' Geometry, worked out from where the callers put their own captions: the narrow bar is one unit of the target
' Graphics (1/100 inch on a printer page), a wide bar of Code 39 and Interleaved 2 of 5 is three narrow bars,
' BarHeight is in the same units, and DrawOnCanvas multiplies both by its scale. DrawOnCanvas starts the first
' bar at the given point (no quiet zone); the control leaves a quiet zone of ten narrow bars on either side.
' With AutoSize off, the control stretches the symbol over its client area.

Imports System.ComponentModel
Imports ZXing.OneD

Namespace Global.Neodynamic.WinControls.BarcodeProfessional

  Public Enum Symbology
    Code39 = 0
    Code128 = 1
    Interleaved25 = 2
    Interleaved2of5 = Interleaved25
  End Enum

  Public Class BarcodeProfessional
    Inherits Control

    Private Const QUIET_ZONE As Integer = 10     'Narrow bars of white on either side inside the control.
    Private Const WIDE_RATIO As Single = 3.0F    'Wide bar of a two-width symbology, in narrow bars.

    Private ms_Code As String = ""
    Private me_Symbology As Symbology = Symbology.Code128
    Private mb_DisplayCode As Boolean = True
    Private mr_BarHeight As Single = 50.0F
    Private mb_AddChecksum As Boolean = False
    Private mb_AutoSize As Boolean = False

    Public Sub New()
      MyBase.New()
      SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or _
        ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
      BackColor = Color.White
      ForeColor = Color.Black
    End Sub

#Region " Properties "
    ''' <summary>The data to encode.</summary>
    Public Property Code() As String
      Get
        Return ms_Code
      End Get
      Set(ByVal Value As String)
        If Value Is Nothing Then Value = ""
        ms_Code = Value
        Changed()
      End Set
    End Property

    Public Property Symbology() As Symbology
      Get
        Return me_Symbology
      End Get
      Set(ByVal Value As Symbology)
        me_Symbology = Value
        Changed()
      End Set
    End Property

    ''' <summary>Draw the encoded text (with any added check character) under the bars.</summary>
    Public Property DisplayCode() As Boolean
      Get
        Return mb_DisplayCode
      End Get
      Set(ByVal Value As Boolean)
        mb_DisplayCode = Value
        Changed()
      End Set
    End Property

    ''' <summary>Height of the bars, in units of the target surface before scaling.</summary>
    Public Property BarHeight() As Single
      Get
        Return mr_BarHeight
      End Get
      Set(ByVal Value As Single)
        mr_BarHeight = Value
        Changed()
      End Set
    End Property

    ''' <summary>Append the optional check character: modulo 43 for Code 39, modulo 10 for Interleaved 2 of 5.
    ''' Code 128 always carries its own.</summary>
    Public Property AddChecksum() As Boolean
      Get
        Return mb_AddChecksum
      End Get
      Set(ByVal Value As Boolean)
        mb_AddChecksum = Value
        Changed()
      End Set
    End Property

    ''' <summary>On: the symbol keeps its natural size (narrow bar x BarHeight) and the control fits itself to it.
    ''' Off: the symbol is stretched over the control.</summary>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always), DefaultValue(False)> _
    Public Overrides Property AutoSize() As Boolean
      Get
        Return mb_AutoSize
      End Get
      Set(ByVal Value As Boolean)
        mb_AutoSize = Value
        Changed()
      End Set
    End Property
#End Region

#Region " Drawing "
    ''' <summary>Draws the barcode onto ao_Surface with its top left corner at au_Point, every length multiplied by
    ''' ar_Scale.</summary>
    Public Sub DrawOnCanvas(ByVal ao_Surface As Graphics, ByVal au_Point As PointF, ByVal ar_Scale As Single)
      Dim lab_Modules() As Boolean = Encode()
      Dim lr_Narrow As Single = ar_Scale
      Dim lr_Width As Single = lr_Narrow * NarrowCount(lab_Modules)
      DrawBars(ao_Surface, lab_Modules, au_Point.X, au_Point.Y, lr_Narrow, mr_BarHeight * ar_Scale)
      If mb_DisplayCode Then
        Using lo_Font As New Font(Font.FontFamily, Font.SizeInPoints * ar_Scale, Font.Style, GraphicsUnit.Point)
          DrawCaption(ao_Surface, lo_Font, au_Point.X, au_Point.Y + mr_BarHeight * ar_Scale, lr_Width)
        End Using
      End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
      MyBase.OnPaint(e)
      Using lo_Back As New SolidBrush(BackColor)
        e.Graphics.FillRectangle(lo_Back, ClientRectangle)
      End Using
      If ms_Code.Length = 0 Then Exit Sub

      Dim lab_Modules() As Boolean = Encode()
      Dim lr_Count As Single = NarrowCount(lab_Modules)
      Dim lr_TextHeight As Single = 0
      If mb_DisplayCode Then lr_TextHeight = Font.GetHeight(e.Graphics)

      Dim lr_Narrow, lr_Height As Single
      If mb_AutoSize Then
        lr_Narrow = 1.0F
        lr_Height = mr_BarHeight
      Else
        lr_Narrow = ClientSize.Width / (lr_Count + 2 * QUIET_ZONE)
        lr_Height = Math.Max(1.0F, ClientSize.Height - lr_TextHeight)
      End If
      Dim lr_Left As Single = QUIET_ZONE * lr_Narrow
      DrawBars(e.Graphics, lab_Modules, lr_Left, 0, lr_Narrow, lr_Height)
      If mb_DisplayCode Then DrawCaption(e.Graphics, Font, lr_Left, lr_Height, lr_Count * lr_Narrow)
    End Sub

    Public Overrides Function GetPreferredSize(ByVal au_Proposed As Size) As Size
      If ms_Code.Length = 0 Then Return MyBase.GetPreferredSize(au_Proposed)
      Dim li_Height As Integer = CInt(Math.Ceiling(mr_BarHeight))
      If mb_DisplayCode Then li_Height += Font.Height
      Return New Size(CInt(NarrowCount(Encode())) + 2 * QUIET_ZONE, li_Height)
    End Function

    Private Sub Changed()
      If mb_AutoSize AndAlso ms_Code.Length > 0 Then Size = GetPreferredSize(Size.Empty)
      Invalidate()
    End Sub

    ' Fills one rectangle per dark run. Code 128 has four bar widths and keeps ZXing's module widths; the two-width
    ' symbologies get their wide bars at WIDE_RATIO narrow bars.
    Private Sub DrawBars(ByVal ao_Surface As Graphics, ByVal ab_Modules() As Boolean, ByVal ar_X As Single, _
        ByVal ar_Y As Single, ByVal ar_Narrow As Single, ByVal ar_Height As Single)
      Dim li_Index As Integer = 0
      Dim li_Run As Integer
      Dim lr_X As Single = ar_X
      Using lo_Brush As New SolidBrush(ForeColor)
        Do While li_Index < ab_Modules.Length
          li_Run = 1
          Do While li_Index + li_Run < ab_Modules.Length AndAlso ab_Modules(li_Index + li_Run) = ab_Modules(li_Index)
            li_Run += 1
          Loop
          Dim lr_Width As Single = RunWidth(li_Run) * ar_Narrow
          If ab_Modules(li_Index) Then ao_Surface.FillRectangle(lo_Brush, lr_X, ar_Y, lr_Width, ar_Height)
          lr_X += lr_Width
          li_Index += li_Run
        Loop
      End Using
    End Sub

    Private Sub DrawCaption(ByVal ao_Surface As Graphics, ByVal ao_Font As Font, ByVal ar_X As Single, _
        ByVal ar_Y As Single, ByVal ar_Width As Single)
      Using lo_Brush As New SolidBrush(ForeColor), lo_Format As New StringFormat()
        lo_Format.Alignment = StringAlignment.Center
        ao_Surface.DrawString(EncodedText(), ao_Font, lo_Brush, ar_X + ar_Width / 2, ar_Y, lo_Format)
      End Using
    End Sub

    Private Function RunWidth(ByVal ai_Run As Integer) As Single
      If me_Symbology = Symbology.Code128 OrElse ai_Run = 1 Then Return ai_Run
      Return WIDE_RATIO
    End Function

    ' Width of the whole symbol in narrow bars.
    Private Function NarrowCount(ByVal ab_Modules() As Boolean) As Single
      Dim lr_Count As Single = 0
      Dim li_Index As Integer = 0
      Dim li_Run As Integer
      Do While li_Index < ab_Modules.Length
        li_Run = 1
        Do While li_Index + li_Run < ab_Modules.Length AndAlso ab_Modules(li_Index + li_Run) = ab_Modules(li_Index)
          li_Run += 1
        Loop
        lr_Count += RunWidth(li_Run)
        li_Index += li_Run
      Loop
      Return lr_Count
    End Function
#End Region

#Region " Encoding "
    ' The text that goes into the symbol: Code plus the check character when AddChecksum is on. Interleaved 2 of 5
    ' takes digits in pairs, so an odd count gets a leading zero.
    Private Function EncodedText() As String
      Dim ls_Text As String = ms_Code
      Select Case me_Symbology
        Case Symbology.Code39
          ls_Text = ls_Text.ToUpperInvariant()
          If mb_AddChecksum Then ls_Text &= Code39Check(ls_Text)
        Case Symbology.Interleaved25
          If mb_AddChecksum Then
            If ls_Text.Length Mod 2 = 0 Then ls_Text = "0" & ls_Text
            ls_Text &= Mod10Check(ls_Text)
          ElseIf ls_Text.Length Mod 2 = 1 Then
            ls_Text = "0" & ls_Text
          End If
      End Select
      Return ls_Text
    End Function

    ' Dark (True) and light modules, one narrow bar each, without quiet zones.
    Private Function Encode() As Boolean()
      Dim lo_Writer As OneDimensionalCodeWriter
      Select Case me_Symbology
        Case Symbology.Code39
          lo_Writer = New Code39Writer()
        Case Symbology.Interleaved25
          lo_Writer = New ITFWriter()
        Case Else
          lo_Writer = New Code128Writer()
      End Select
      Return lo_Writer.encode(EncodedText())
    End Function

    Private Const CODE39_SET As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%"

    Private Shared Function Code39Check(ByVal as_Text As String) As String
      Dim li_Sum As Integer = 0
      For Each lc_Char As Char In as_Text
        li_Sum += Math.Max(0, CODE39_SET.IndexOf(lc_Char))
      Next
      Return CODE39_SET.Chars(li_Sum Mod 43).ToString()
    End Function

    ' Weights 3 and 1 from the rightmost digit.
    Private Shared Function Mod10Check(ByVal as_Digits As String) As String
      Dim li_Sum As Integer = 0
      Dim li_Weight As Integer = 3
      For li_Index As Integer = as_Digits.Length - 1 To 0 Step -1
        li_Sum += (AscW(as_Digits.Chars(li_Index)) - AscW("0"c)) * li_Weight
        li_Weight = 4 - li_Weight
      Next
      Return CStr((10 - li_Sum Mod 10) Mod 10)
    End Function
#End Region

  End Class

End Namespace
