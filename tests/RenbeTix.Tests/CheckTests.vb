Imports System.Data.OleDb
Imports System.Reflection
Imports System.Windows.Forms
Imports RenbeTix.Check
Imports RenbeTix.Common
Imports RenbeTix.Database

''' <summary>
''' 007 Check: the check layout editor as the main window opens it (cCkEdit.ShowSelection), driven
''' through its forms: a new style, copied from a built-in style or built block by block, is edited
''' and saved to the common database, where the check styles live.
''' </summary>
Public Class CheckTests

  ''' <summary>The program object with a new common database, as the program has it after the start.</summary>
  Private Shared Function NewProgram() As cProgram
    Dim ls_Folder As String = DatabaseTests.NewFolder()
    Assert.Equal(cDbCommon.CommonDataReturnCode.OK, New cDbCommon().CreateJET(ls_Folder))
    Dim lo_Program As New cProgram
    lo_Program.Persisted.Provider = cEnumB.Provider.JET
    lo_Program.Persisted.JETCommonFolder = ls_Folder
    Assert.True(lo_Program.SetCmnConnection())
    Return lo_Program
  End Function

  Private Shared Function Ctl(Of T As Control)(ByVal ao_Parent As Control, ByVal as_Name As String) As T
    Return CType(ao_Parent.Controls.Find(as_Name, True).Single(), T)
  End Function

  ''' <summary>The labels a layout panel holds for its blocks or elements (private classes of the forms).</summary>
  Private Shared Function Labels(ByVal ao_Panel As Control, ByVal as_ClassName As String) As List(Of Label)
    Return ao_Panel.Controls.OfType(Of Label)().Where(Function(l) l.GetType().Name = as_ClassName).ToList()
  End Function

  ''' <summary>A click with the left mouse button on a label, as the user gives it.</summary>
  Private Shared Sub ClickLabel(ByVal ao_Label As Label)
    Dim lo_Args As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
    GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ao_Label, {lo_Args})
    GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ao_Label, {lo_Args})
  End Sub

  ''' <summary>
  ''' Runs ao_Action on the dialog of type T once it is shown (a modal dialog holds the test's own
  ''' call until it closes). A failure is kept for the test and closes the dialog.
  ''' </summary>
  Friend Shared Sub WhenShown(Of T As Form)(ByVal ao_Action As Action(Of T), ByVal ao_Failures As List(Of Exception))
    Dim lo_Timer As New Timer With {.Interval = 50}
    AddHandler lo_Timer.Tick,
      Sub()
        Dim lo_Form As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
        If lo_Form Is Nothing Then Return
        lo_Timer.Stop()
        lo_Timer.Dispose()
        Try
          ao_Action(lo_Form)
        Catch ex As Exception
          ao_Failures.Add(ex)
          lo_Form.Close()
        End Try
      End Sub
    lo_Timer.Start()
  End Sub

  Private Shared Function OpenEditor(ByVal ao_Program As cProgram, ByVal ao_Primary As Form) As frmCkEdit_StyleSel
    Dim lu_Core As New CoreType With {.Pg = ao_Program, .fPrimary = ao_Primary, .FormStack = New cFormStack}
    Dim lo_Editor As New cCkEdit(lu_Core, ao_Program)
    lo_Editor.ShowSelection()
    Application.DoEvents()
    Return Application.OpenForms.OfType(Of frmCkEdit_StyleSel)().Single()
  End Function

  Private Shared Function ItemNamed(ByVal ao_Items As IEnumerable, ByVal as_Title As String) As cListItem
    Return ao_Items.Cast(Of cListItem)().Single(Function(i) i.Display = as_Title)
  End Function

  <Fact>
  Public Sub SavesAStyleCopiedFromABuiltInStyle()
    Dim lo_Program As cProgram = NewProgram()
    Dim lo_Primary As New Form With {.IsMdiContainer = True}
    Dim lo_Failures As New List(Of Exception)
    lo_Primary.Show()
    Try
      Using lo_Watch As New DialogWatch
        Dim lo_Sel As frmCkEdit_StyleSel = OpenEditor(lo_Program, lo_Primary)
        Dim lo_List As ListBox = Ctl(Of ListBox)(lo_Sel, "lst")
        ' Without the UseDefTx feature (no edition set) the six built-in styles without MICR are listed.
        Assert.Equal(6, lo_List.Items.Count)
        Assert.All(lo_List.Items.Cast(Of cListItem), Sub(i) Assert.False(i.Flag))
        Dim li_IdSource As Integer = ItemNamed(lo_List.Items, "No 876 Laser or Ink-Jet").Id

        ' Add: a new style based on a built-in one.
        WhenShown(Of frmCkEdit_StyleNew)(
          Sub(f)
            Ctl(Of RadioButton)(f, "rdoExisting").Checked = True
            Dim lo_Cbo As ComboBox = Ctl(Of ComboBox)(f, "cbo")
            lo_Cbo.SelectedItem = ItemNamed(lo_Cbo.Items, "No 876 Laser or Ink-Jet")
            Ctl(Of Button)(f, "btnOK").PerformClick()
          End Sub, lo_Failures)
        Ctl(Of Button)(lo_Sel, "btnAdd").PerformClick()
        Assert.Empty(lo_Failures)
        Assert.False(lo_Sel.Visible)

        ' The layout editor opens on the copy; the new style takes a name and is saved.
        Dim lo_Layout As frmCkEdit_BlockLayout = Application.OpenForms.OfType(Of frmCkEdit_BlockLayout)().Single()
        Assert.Equal(3, Labels(Ctl(Of Panel)(lo_Layout, "pnl"), "BlockLabel").Count)
        Dim lo_Title As TextBox = Ctl(Of TextBox)(lo_Layout, "txtTitle")
        Assert.False(lo_Title.ReadOnly)
        lo_Title.Text = "Payroll 876 Copy"
        Ctl(Of Button)(lo_Layout, "btnOK").PerformClick()
        Application.DoEvents()
        Assert.Empty(lo_Watch.Messages)

        ' Back in the style list, which now lists the new style.
        Assert.True(lo_Sel.Visible)
        Dim lo_Item As cListItem = ItemNamed(lo_List.Items, "Payroll 876 Copy")
        Dim lo_Copy As New cCkStyle(lo_Program.Connection, lo_Item.Id)
        Dim lo_Source As New cCkStyle(lo_Program.Connection, li_IdSource)
        Assert.Equal(cEnum.RecordType.User, lo_Copy.RecordType)
        Assert.Equal(lo_Source.BlockAL.Count, lo_Copy.BlockAL.Count)
        For li_Block As Integer = 0 To lo_Source.BlockAL.Count - 1
          Dim lo_From As cCkBlock = CType(lo_Source.BlockAL(li_Block), cCkBlock)
          Dim lo_To As cCkBlock = CType(lo_Copy.BlockAL(li_Block), cCkBlock)
          Assert.NotEqual(lo_From.Id, lo_To.Id)
          Assert.Equal(lo_From.Identifier, lo_To.Identifier)
          Assert.Equal(lo_From.ElementAL.Cast(Of cCkElement).Select(Function(e) Tuple.Create(e.Identifier, e.X, e.Y)),
                       lo_To.ElementAL.Cast(Of cCkElement).Select(Function(e) Tuple.Create(e.Identifier, e.X, e.Y)))
        Next

        ' A user style opens in the editor again; a built-in one does not.
        lo_List.SelectedItem = lo_Item
        Ctl(Of Button)(lo_Sel, "btnModify").PerformClick()
        Application.DoEvents()
        Assert.Equal("Payroll 876 Copy", Ctl(Of TextBox)(Application.OpenForms.OfType(Of frmCkEdit_BlockLayout)().Single(), "txtTitle").Text)
        Assert.False(lo_Sel.Visible)
      End Using
    Finally
      lo_Primary.Close()
    End Try
  End Sub

  ''' <summary>Drops an element of the block editor's lists on its preview, as a drag from the list ends.</summary>
  Private Shared Sub DropElement(ByVal ao_Form As frmCkEdit_BlockEdit, ByVal ae_Element As cEnumB.CkElement, ByVal ai_X As Integer, ByVal ai_Y As Integer)
    Dim lo_Panel As Panel = Ctl(Of Panel)(ao_Form, "pnl")
    Dim lo_Data As New DataObject("CkElementFormat", New cCkElement(ae_Element))
    Dim lo_Args As New DragEventArgs(lo_Data, 0, ao_Form.Left + lo_Panel.Left + 10 + ai_X, ao_Form.Top + lo_Panel.Top + 25 + ai_Y, DragDropEffects.Copy, DragDropEffects.Copy)
    GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lo_Panel, {lo_Args})
  End Sub

  ''' <summary>What one of the block editor's lists (lstPrime, lstMICR) offers.</summary>
  Private Shared Function Offered(ByVal ao_Form As frmCkEdit_BlockEdit, ByVal as_List As String) As List(Of cListItem)
    Return Ctl(Of ListBox)(ao_Form, as_List).Items.Cast(Of cListItem).ToList()
  End Function

  <Fact>
  Public Sub BuildsAStyleBlockByBlockAndSavesTheEditedBlocks()
    Dim lo_Program As cProgram = NewProgram()
    Dim lo_Primary As New Form With {.IsMdiContainer = True}
    Dim lo_Failures As New List(Of Exception)
    lo_Primary.Show()
    Try
      Using lo_Watch As New DialogWatch
        Dim lo_Sel As frmCkEdit_StyleSel = OpenEditor(lo_Program, lo_Primary)

        ' Add: a style from scratch.
        WhenShown(Of frmCkEdit_StyleNew)(
          Sub(f)
            Ctl(Of RadioButton)(f, "rdoScratch").Checked = True
            Ctl(Of Button)(f, "btnOK").PerformClick()
          End Sub, lo_Failures)
        Ctl(Of Button)(lo_Sel, "btnAdd").PerformClick()
        Dim lo_Layout As frmCkEdit_BlockLayout = Application.OpenForms.OfType(Of frmCkEdit_BlockLayout)().Single()
        Dim lo_Panel As Panel = Ctl(Of Panel)(lo_Layout, "pnl")
        Assert.Empty(Labels(lo_Panel, "BlockLabel"))

        ' Each block the block picker offers, added on its own and opened in the block editor,
        ' offers its elements by their titles (how many, by block) and shows the elements it came
        ' with by their titles; then it is deleted again. No
        ' case of the element list serves the message and Z-fold address blocks.
        Dim lo_Counts As New Dictionary(Of String, Integer) From {
          {"Standard Check Block", 10}, {"Standard Stub Block", 13}, {"Standard Message Block", 0}, {"Standard Setup Data Block", 23},
          {"Z-Fold Check Block", 10}, {"Z-Fold Stub Block", 13}, {"Z-Fold Address Block", 0}}
        Dim lo_Shown As New Dictionary(Of String, Integer)
        For Each ls_Block As String In lo_Counts.Keys
          WhenShown(Of frmCkEdit_BlockSel)(
            Sub(f)
              Dim lo_Lst As ListBox = Ctl(Of ListBox)(f, "lst")
              lo_Lst.SelectedItem = ItemNamed(lo_Lst.Items, ls_Block)
              Ctl(Of Button)(f, "btnOK").PerformClick()
            End Sub, lo_Failures)
          Ctl(Of Button)(lo_Layout, "btnAdd").PerformClick()
          ClickLabel(Labels(lo_Panel, "BlockLabel").Single())
          WhenShown(Of frmCkEdit_BlockEdit)(
            Sub(f)
              Assert.DoesNotContain("", Offered(f, "lstPrime").Select(Function(i) i.Display))
              Assert.DoesNotContain("", Labels(Ctl(Of Panel)(f, "pnl"), "ElementLabel").Select(Function(l) l.Text))
              lo_Shown(ls_Block) = Offered(f, "lstPrime").Count
              Ctl(Of Button)(f, "btnCancel").PerformClick()
            End Sub, lo_Failures)
          Ctl(Of Button)(lo_Layout, "btnModify").PerformClick()
          Ctl(Of Button)(lo_Layout, "btnDelete").PerformClick()
        Next
        Assert.Empty(lo_Failures)
        Assert.Equal(lo_Counts, lo_Shown)

        ' A check block in slot 0 and a stub block, which comes with its lines, in slot 1.
        For Each ls_Block As String In {"Standard Check Block", "Standard Stub Block"}
          WhenShown(Of frmCkEdit_BlockSel)(
            Sub(f)
              Dim lo_Lst As ListBox = Ctl(Of ListBox)(f, "lst")
              lo_Lst.SelectedItem = ItemNamed(lo_Lst.Items, ls_Block)
              Ctl(Of Button)(f, "btnOK").PerformClick()
            End Sub, lo_Failures)
          Ctl(Of Button)(lo_Layout, "btnAdd").PerformClick()
        Next
        Assert.Empty(lo_Failures)
        Dim lo_BlockLabels As List(Of Label) = Labels(lo_Panel, "BlockLabel")
        Assert.Equal({"Check Block", "Stub Block"}, lo_BlockLabels.Select(Function(l) l.Text))

        ' With the MICR box ticked (shown where the MICR feature is on), edit the check block, whose
        ' element list and MICR list offer each element by its title: drop the payee, the bank name
        ' and the MICR signature line on it (each shows as its sample), place the payee, take the
        ' other two off again.
        Ctl(Of CheckBox)(lo_Layout, "chkMICR").Checked = True
        ClickLabel(lo_BlockLabels(0))
        WhenShown(Of frmCkEdit_BlockEdit)(
          Sub(f)
            Dim lo_Offered As List(Of cListItem) = Offered(f, "lstPrime")
            Assert.Contains(cCkElement.TitleAsString(cEnumB.CkElement.Payee), lo_Offered.Select(Function(i) i.Display))
            Assert.DoesNotContain("", lo_Offered.Select(Function(i) i.Display))
            Dim lo_OfferedMICR As List(Of cListItem) = Offered(f, "lstMICR")
            Assert.Equal(15, lo_OfferedMICR.Count)
            Assert.DoesNotContain("", lo_OfferedMICR.Select(Function(i) i.Display))
            DropElement(f, cEnumB.CkElement.Payee, 100, 40)
            ' The dropped element is selected; its spin boxes show the drop point in block units.
            Assert.Equal(120D, Ctl(Of NumericUpDown)(f, "nudX").Value)
            Assert.Equal(48D, Ctl(Of NumericUpDown)(f, "nudY").Value)
            DropElement(f, CType(lo_Offered.Single(Function(i) i.Display = "Bank Name and Address").Id, cEnumB.CkElement), 300, 40)
            DropElement(f, CType(lo_OfferedMICR.Single(Function(i) i.Display = "Signature Line").Id, cEnumB.CkElement), 300, 120)
            Dim lo_Elements As List(Of Label) = Labels(Ctl(Of Panel)(f, "pnl"), "ElementLabel")
            Assert.Equal(3, lo_Elements.Count)
            Assert.DoesNotContain("", lo_Elements.Select(Function(l) l.Text))
            ClickLabel(lo_Elements(0))
            Ctl(Of NumericUpDown)(f, "nudX").Value = 120
            Ctl(Of NumericUpDown)(f, "nudY").Value = 60
            For Each lo_Label As Label In lo_Elements.Skip(1)
              ClickLabel(lo_Label)
              Ctl(Of Button)(f, "btnDelete").PerformClick()
            Next
            Ctl(Of Button)(f, "btnOK").PerformClick()
          End Sub, lo_Failures)
        Ctl(Of Button)(lo_Layout, "btnModify").PerformClick()
        Assert.Empty(lo_Failures)

        ' Reopened, the check block takes the bank name again and loses it again.
        ClickLabel(lo_BlockLabels(0))
        WhenShown(Of frmCkEdit_BlockEdit)(
          Sub(f)
            Dim lo_Before As List(Of Label) = Labels(Ctl(Of Panel)(f, "pnl"), "ElementLabel")
            DropElement(f, CType(Offered(f, "lstPrime").Single(Function(i) i.Display = "Bank Name and Address").Id, cEnumB.CkElement), 300, 40)
            ClickLabel(Labels(Ctl(Of Panel)(f, "pnl"), "ElementLabel").Except(lo_Before).Single())
            Ctl(Of Button)(f, "btnDelete").PerformClick()
            Ctl(Of Button)(f, "btnOK").PerformClick()
          End Sub, lo_Failures)
        Ctl(Of Button)(lo_Layout, "btnModify").PerformClick()
        Assert.Empty(lo_Failures)

        ' Edit the stub block: drop the SSAN on it (which shows as its sample) and take it off
        ' again, move its first line down and delete its second.
        ClickLabel(lo_BlockLabels(1))
        Dim li_Lines As Integer
        WhenShown(Of frmCkEdit_BlockEdit)(
          Sub(f)
            Dim lo_OfferedMICR As List(Of cListItem) = Offered(f, "lstMICR")
            Assert.Equal({"Company Name", "Company Name and Address", "Company FEIN"}, lo_OfferedMICR.Select(Function(i) i.Display))
            Dim lo_Before As List(Of Label) = Labels(Ctl(Of Panel)(f, "pnl"), "ElementLabel")
            DropElement(f, CType(Offered(f, "lstPrime").Single(Function(i) i.Display = "SSAN").Id, cEnumB.CkElement), 300, 60)
            Dim lo_SSAN As Label = Labels(Ctl(Of Panel)(f, "pnl"), "ElementLabel").Except(lo_Before).Single()
            Assert.Equal("SSAN", lo_SSAN.Text)
            ClickLabel(lo_SSAN)
            Ctl(Of Button)(f, "btnDelete").PerformClick()
            Dim lo_Elements As List(Of Label) = Labels(Ctl(Of Panel)(f, "pnl"), "ElementLabel")
            li_Lines = lo_Elements.Count
            ClickLabel(lo_Elements(0))
            Ctl(Of NumericUpDown)(f, "nudY").Value = 12
            ClickLabel(lo_Elements(1))
            Ctl(Of Button)(f, "btnDelete").PerformClick()
            Ctl(Of Button)(f, "btnOK").PerformClick()
          End Sub, lo_Failures)
        Ctl(Of Button)(lo_Layout, "btnModify").PerformClick()
        Assert.Empty(lo_Failures)
        Assert.True(li_Lines >= 3)

        ' Saved without MICR, as the style list shows only styles without it.
        Ctl(Of CheckBox)(lo_Layout, "chkMICR").Checked = False
        Ctl(Of TextBox)(lo_Layout, "txtTitle").Text = "Check And Stub"
        Ctl(Of Button)(lo_Layout, "btnOK").PerformClick()
        Application.DoEvents()
        Assert.Empty(lo_Watch.Messages)

        Dim lo_Item As cListItem = ItemNamed(Ctl(Of ListBox)(lo_Sel, "lst").Items, "Check And Stub")
        Dim lo_Style As New cCkStyle(lo_Program.Connection, lo_Item.Id)
        Assert.Equal(cEnum.RecordType.User, lo_Style.RecordType)
        ' The message block was added and deleted again.
        Assert.False(lo_Style.HasMessage)
        Dim lo_Blocks As List(Of cCkBlock) = lo_Style.BlockAL.Cast(Of cCkBlock).ToList()
        Assert.Equal({CInt(cEnumB.CkBlock.Check), CInt(cEnumB.CkBlock.Stub)}, lo_Blocks.Select(Function(b) CInt(b.Identifier)))
        Assert.Equal({0, 1}, lo_Blocks.Select(Function(b) b.Slot))
        Dim lo_Payee As cCkElement = lo_Blocks(0).ElementAL.Cast(Of cCkElement).Single()
        Assert.Equal(cEnumB.CkElement.Payee, lo_Payee.Identifier)
        Assert.InRange(lo_Payee.X, 119, 121)
        Assert.InRange(lo_Payee.Y, 59, 61)
        Assert.Equal(li_Lines - 1, lo_Blocks(1).ElementAL.Count)
        Assert.InRange(CType(lo_Blocks(1).ElementAL(0), cCkElement).Y, 11, 13)
      End Using
    Finally
      lo_Primary.Close()
    End Try
  End Sub

  ''' <summary>
  ''' A style as Export writes it to XML and Import reads it back: each block read back has the
  ''' geometry of its own kind, by which the block editor and the check printer draw it.
  ''' </summary>
  <Fact>
  Public Sub BlocksOfAStyleReadBackFromItsExportKeepTheGeometryOfTheirKind()
    Dim lo_Program As cProgram = NewProgram()
    Dim lo_Serializer As New Xml.Serialization.XmlSerializer(GetType(cCkStyle))
    Dim lo_Kinds As New List(Of cEnumB.CkBlock)
    For Each lo_Item As cListItem In cGenB.StyleNames(lo_Program.Connection, True)
      Dim lo_Style As New cCkStyle(lo_Program.Connection, lo_Item.Id)
      Dim lo_Read As cCkStyle
      Using lo_Stream As New IO.MemoryStream
        lo_Serializer.Serialize(lo_Stream, lo_Style)
        lo_Stream.Position = 0
        lo_Read = CType(lo_Serializer.Deserialize(lo_Stream), cCkStyle)
      End Using
      Dim lo_Geometry As Func(Of cCkBlock, Object) =
        Function(b) Tuple.Create(b.Identifier, b.BaseLeft, b.BaseTop, b.BaseWidth, b.BaseHeight, b.BaseRight, b.BasePerf)
      Assert.Equal(lo_Style.BlockAL.Cast(Of cCkBlock).Select(lo_Geometry), lo_Read.BlockAL.Cast(Of cCkBlock).Select(lo_Geometry))
      lo_Kinds.AddRange(lo_Read.BlockAL.Cast(Of cCkBlock).Select(Function(b) b.Identifier))
    Next
    Assert.Contains(cEnumB.CkBlock.ZCheck, lo_Kinds)
  End Sub

  ''' <summary>
  ''' Every element the new common database's built-in styles hold (008) is one the editor (007) knows:
  ''' it gets a title and a sample text, so its block opens with a filled, named label for each.
  ''' The check block of each holds the amount in figures and the date.
  ''' </summary>
  <Fact>
  Public Sub BuiltInStylesHoldOnlyElementsTheEditorShows()
    Dim lo_Program As cProgram = NewProgram()
    Dim lo_Ids As New List(Of Integer)
    lo_Program.Connection.Open()
    Try
      Using lo_Reader As OleDbDataReader = New OleDbCommand("SELECT Id FROM aCkStyle", lo_Program.Connection).ExecuteReader()
        While lo_Reader.Read()
          lo_Ids.Add(CInt(lo_Reader("Id")))
        End While
      End Using
    Finally
      lo_Program.Connection.Close()
    End Try
    Assert.Equal(10, lo_Ids.Count)

    Dim lo_Unknown As New List(Of String)
    Dim li_Elements As Integer
    For Each li_Id As Integer In lo_Ids
      Dim lo_Style As New cCkStyle(lo_Program.Connection, li_Id)
      Assert.NotEmpty(lo_Style.BlockAL)
      For Each lo_Block As cCkBlock In lo_Style.BlockAL
        ' The check of every style prints its amount, in figures, beside the date.
        If lo_Block.Identifier = cEnumB.CkBlock.Check OrElse lo_Block.Identifier = cEnumB.CkBlock.ZCheck Then
          Dim lo_Kinds As List(Of cEnumB.CkElement) = lo_Block.ElementAL.Cast(Of cCkElement).Select(Function(e) e.Identifier).ToList()
          Assert.Contains(cEnumB.CkElement.CHECK_AmountWithDollarSign, lo_Kinds)
          Assert.Contains(cEnumB.CkElement.CHECK_DateOfCheck, lo_Kinds)
        End If
        For Each lo_Element As cCkElement In lo_Block.ElementAL
          li_Elements += 1
          If String.IsNullOrEmpty(lo_Element.DisplayTitle) OrElse String.IsNullOrEmpty(lo_Element.DisplayText) OrElse lo_Element.DisplayWidth = 0 _
             OrElse cCkElement.TitleAsString(lo_Element.Identifier) = "" Then
            lo_Unknown.Add(lo_Style.Title & ": " & lo_Element.Identifier.ToString() & " (" & CInt(lo_Element.Identifier) & ")")
          End If
        Next
      Next
    Next
    Assert.True(li_Elements > 100)
    Assert.Empty(lo_Unknown)
  End Sub

  ''' <summary>
  ''' A style one of whose blocks cannot be read (a null slot) does not load: the error reaches the
  ''' caller, not a style with Id 0 that a Save would insert again, and the connection is closed.
  ''' </summary>
  <Fact>
  Public Sub AStyleWithABlockThatCannotBeReadDoesNotLoad()
    Dim lo_Program As cProgram = NewProgram()
    Dim li_Id As Integer = cGenB.StyleNames(lo_Program.Connection, True).Cast(Of cListItem)().First().Id
    lo_Program.Connection.Open()
    Try
      DatabaseTests.Scalar(lo_Program.Connection, "UPDATE aCkBlock SET Slot = NULL WHERE IdCkStyle = " & li_Id)
    Finally
      lo_Program.Connection.Close()
    End Try
    Assert.ThrowsAny(Of Exception)(Function() New cCkStyle(lo_Program.Connection, li_Id))
    Assert.Equal(ConnectionState.Closed, lo_Program.Connection.State)
  End Sub

End Class
