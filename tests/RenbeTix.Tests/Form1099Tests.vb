Imports System.Drawing
Imports RenbeTix.Forms

''' <summary>
''' 004 Forms: the Form 1099 copies the 1099 report and the tech support print test draw onto a
''' letter page (850 x 1100 hundredths of an inch), at the slots they use: MISC, DIV and R two to a
''' sheet at y 32 and 582, INT three to a sheet at y 20, 387 and 753, all at x 40.
''' </summary>
Public Class Form1099Tests

  Private Delegate Sub DrawCopy(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point, ByVal as_Year As String)

  Private Shared ReadOnly mo_Copies As New Dictionary(Of String, DrawCopy) From {
    {"MISC_CopyB", AddressOf clsForm1099.DrawForm1099_MISC_CopyB},
    {"MISC_CopyB_Reverse", AddressOf clsForm1099.DrawForm1099_MISC_CopyB_Reverse},
    {"MISC_CopyC", AddressOf clsForm1099.DrawForm1099_MISC_CopyC},
    {"MISC_CopyC_Reverse", AddressOf clsForm1099.DrawForm1099_MISC_CopyC_Reverse},
    {"MISC_Copy1", AddressOf clsForm1099.DrawForm1099_MISC_Copy1},
    {"MISC_Copy2", AddressOf clsForm1099.DrawForm1099_MISC_Copy2},
    {"MISC_Screen", AddressOf clsForm1099.DrawForm1099_MISC_Screen},
    {"DIV_CopyB", AddressOf clsForm1099.DrawForm1099_DIV_CopyB},
    {"DIV_CopyB_Reverse", AddressOf clsForm1099.DrawForm1099_DIV_CopyB_Reverse},
    {"DIV_CopyC", AddressOf clsForm1099.DrawForm1099_DIV_CopyC},
    {"DIV_CopyC_Reverse", AddressOf clsForm1099.DrawForm1099_DIV_CopyC_Reverse},
    {"DIV_Screen", AddressOf clsForm1099.DrawForm1099_DIV_Screen},
    {"INT_CopyB", AddressOf clsForm1099.DrawForm1099_INT_CopyB},
    {"INT_CopyB_Reverse", AddressOf clsForm1099.DrawForm1099_INT_CopyB_Reverse},
    {"INT_CopyC", AddressOf clsForm1099.DrawForm1099_INT_CopyC},
    {"INT_CopyC_Reverse", AddressOf clsForm1099.DrawForm1099_INT_CopyC_Reverse},
    {"INT_Screen", AddressOf clsForm1099.DrawForm1099_INT_Screen},
    {"R_CopyB", AddressOf clsForm1099.DrawForm1099_R_CopyB},
    {"R_CopyB_Reverse", AddressOf clsForm1099.DrawForm1099_R_CopyB_Reverse},
    {"R_CopyC", AddressOf clsForm1099.DrawForm1099_R_CopyC},
    {"R_CopyC_Reverse", AddressOf clsForm1099.DrawForm1099_R_CopyC_Reverse},
    {"R_CopyD", AddressOf clsForm1099.DrawForm1099_R_CopyD},
    {"R_CopyD_Reverse", AddressOf clsForm1099.DrawForm1099_R_CopyD_Reverse},
    {"R_Copy1", AddressOf clsForm1099.DrawForm1099_R_Copy1},
    {"R_Copy2", AddressOf clsForm1099.DrawForm1099_R_Copy2},
    {"R_Screen", AddressOf clsForm1099.DrawForm1099_R_Screen}}

  Public Shared Function Copies() As IEnumerable(Of Object())
    Return mo_Copies.Keys.Select(Function(ls_Name) New Object() {ls_Name})
  End Function

  ''' <summary>
  ''' Each copy, front or back, puts ink in every slot of its sheet and keeps to its slot: nothing
  ''' in the gap before the next copy's VOID / CORRECTED strip, nothing past the box's right edge
  ''' at x 790. A front's box has its top edge at the offset, where the report's rows start.
  ''' </summary>
  <Theory>
  <MemberData(NameOf(Copies))>
  Public Sub EachCopyDrawsItsSlotsOfTheSheet(ByVal as_Copy As String)
    Dim lb_INT As Boolean = as_Copy.StartsWith("INT_")
    Dim la_Slots As Integer() = If(lb_INT, New Integer() {20, 387, 753}, New Integer() {32, 582})
    ' Box and footer: 17 rows + 20 for INT, at most 27 rows + 20 for the others.
    Dim li_Height As Integer = If(lb_INT, 305, 470)

    Using lo_Page As New Bitmap(850, 1100)
      Using lo_Graphics As Graphics = Graphics.FromImage(lo_Page)
        lo_Graphics.Clear(Color.White)
        For Each li_Y As Integer In la_Slots
          mo_Copies(as_Copy)(lo_Graphics, New Point(40, li_Y), "2006")
        Next
      End Using

      For li_I As Integer = 0 To la_Slots.Length - 1
        Dim li_Y As Integer = la_Slots(li_I)
        Assert.True(FormsTests.DarkPixels(lo_Page, New Rectangle(40, li_Y, 750, li_Height)) > 1500, as_Copy & " draws its copy at y " & li_Y)
        Dim li_Next As Integer = If(li_I < la_Slots.Length - 1, la_Slots(li_I + 1), 1100 + 17)
        Assert.True(0 = FormsTests.DarkPixels(lo_Page, New Rectangle(0, li_Y + li_Height + 8, 850, li_Next - 17 - (li_Y + li_Height + 8))),
                    as_Copy & " stays above the next slot, from y " & li_Y)
        If Not as_Copy.EndsWith("_Reverse") Then
          Assert.True(FormsTests.DarkPixels(lo_Page, New Rectangle(45, li_Y, 280, 1)) > 250, as_Copy & " box top at y " & li_Y)
        End If
      Next
      Assert.Equal(0, FormsTests.DarkPixels(lo_Page, New Rectangle(793, 0, 57, 1100)))
    End Using
  End Sub

End Class
