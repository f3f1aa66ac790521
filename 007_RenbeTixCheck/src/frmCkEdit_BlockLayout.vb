' Lets the user arrange the blocks of a check style in three vertical slots (0, 1, 2) and set its
' title and MICR flag. Each active block in the style's BlockAL gets a draggable BlockLabel on the
' panel, and blocks and labels are matched by the Index that CreateBlockLabels assigns. Every
' change to the blocks is written into the style object, then CreateBlockLabels rebuilds the
' labels and Fill places them, in that order. Adding a block fills the lowest free slot and seeds
' its default elements, dragging swaps slots, and deleting only marks a block Deleted. OK checks
' the title, recomputes HasMessage and saves.
Imports RenbeTix.Support
Public Class frmCkEdit_BlockLayout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set on a left-button press in any BlockLabel and cleared on a left-button release. It is
    ''' Shared, so the nested class can reach it, and one value serves every open instance of this
    ''' form.
    ''' </summary>
    Private Shared mb_Dragging As Boolean = False
    Private Shared mi_MouseDownX As Integer
    ''' <summary>
    ''' Vertical offset of the press point inside the label. MouseMove uses it so the point that was
    ''' grabbed stays under the cursor.
    ''' </summary>
    Private Shared mi_MouseDownY As Integer
    ''' <summary>
    ''' Set by CreateBlockLabels to the number of entries in BlockAL, deleted ones included, which
    ''' equals the last Index it gave out.
    ''' </summary>
    Private mi_MaxIndex As Integer
    Private mi_SelectedIndex As Integer
    ''' <summary>
    ''' The style being edited, passed in by the caller. Block changes go straight into this object,
    ''' and only btnOK writes it out through Save.
    ''' </summary>
    Private mo_CkStyle As cCkStyle

    Friend Sub New(ByVal ao_CkStyle As cCkStyle)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        mo_CkStyle = ao_CkStyle
        ' Opens the form as an MDI child of the primary window held by fo_Core.
        Me.MdiParent = fo_Core.fPrimary
    End Sub

    ''' <summary>
    ''' Rejects an empty title and returns focus to the text box. Otherwise it copies the title and
    ''' MICR flag into the style, saves it, and publishes its Id in fi_IdSelected.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_Block As cCkBlock
        If txtTitle.Text.Length = 0 Then
            MessageBox.Show("The name of the check style cannot be blank.", "No Check Style Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtTitle.Focus()
            Exit Sub
        End If

        mo_CkStyle.Title = txtTitle.Text
        mo_CkStyle.IsMICR = chkMICR.Checked
        ' HasMessage is rebuilt at save time from every active block in BlockAL.
        mo_CkStyle.HasMessage = False

        For Each lo_Block In mo_CkStyle.BlockAL
            ' Only an active Message block counts, so a Message block that was deleted in this
            ' session leaves HasMessage False.
            If lo_Block.Identifier = cEnumB.CkBlock.Message And lo_Block.Status = cEnum.Status.Active Then
                mo_CkStyle.HasMessage = True
            End If
        Next

        mo_CkStyle.Save(fo_Program.Connection)
        ' Read after Save, so it holds whatever Id Save leaves on the style.
        fi_IdSelected = mo_CkStyle.Id
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Records which slots active blocks occupy and whether any check-type block exists, then asks
    ''' for a block type. It refuses the add if no slot is free or if it would create a second
    ''' check. Otherwise it seeds the new block's elements at fixed coordinates, puts it in the
    ''' lowest free slot, appends it and redraws.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Three entries, indexed 0 to 2, one per slot.
        Dim la_Slot(2) As Boolean
        Dim lb_Check As Boolean
        Dim lo_Block As cCkBlock
        Dim lo_Form As frmCkEdit_BlockSel
        Dim lo_Element As cCkElement
        Dim li_Slot As Integer
        Dim li_X As Integer

        ' The checkbox state is copied before seeding, so the LINEMICR element below follows the
        ' box as it stands now, even before OK is pressed.
        mo_CkStyle.IsMICR = chkMICR.Checked

        For Each lo_Block In mo_CkStyle.BlockAL
            If lo_Block.Status = cEnum.Status.Active Then
                ' Block slots must be in 0 to 2 here, or indexing the array throws.
                la_Slot(lo_Block.Slot) = True
                Select Case lo_Block.Identifier
                    ' All three check variants count as the single allowed check.
                    Case cEnumB.CkBlock.Check, cEnumB.CkBlock.CheckBuisZFold, cEnumB.CkBlock.CheckHandwritten
                        lb_Check = True
                End Select
            End If
        Next
        ' Finds the lowest free slot. For example, with slots 0 and 2 taken li_Slot becomes 1, and
        ' with all three taken it stays -1.
        li_Slot = -1
        For li_X = 0 To 2
            If Not la_Slot(li_X) Then
                li_Slot = li_X
                Exit For
            End If
        Next

        lo_Form = New frmCkEdit_BlockSel
        If lo_Form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' Builds the block from the Id of the item picked in the selection list, cast to the
            ' block enumeration.
            lo_Block = New cCkBlock(CType(CType(lo_Form.lst.SelectedItem, cListItem).Id, cEnumB.CkBlock))
            ' The room test runs after the user has picked a type, so the chooser still opens when
            ' all three slots are full.
            If li_Slot = -1 Then
                MessageBox.Show("There is not enough room on the check to add this block.  You must delete an existing block or rearrange the blocks to make room.", "No Room", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                lo_Form.Dispose()
                Exit Sub
            End If
            ' Only the cases listed get seeded elements. Any other type, such as StubZFold or
            ' CheckAddressZFold, is added with an empty ElementAL.
            Select Case lo_Block.Identifier
                Case cEnumB.CkBlock.Check, cEnumB.CkBlock.CheckBuisZFold
                    ' lb_Check also counts an existing CheckHandwritten block, so any check
                    ' variant blocks a new Check or Z-fold check.
                    If lb_Check Then
                        MessageBox.Show("There is already a check in the layout.  You can only have one check block.", "Too Many Checks", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        lo_Form.Dispose()
                        Exit Sub
                    End If
                Case cEnumB.CkBlock.Stub
                    ' Stub layout starts with an optional MICR line at (2,1), followed by a right
                    ' line, vertical lines at X 2, 478, 480 and 797 (Y 22), and bottom lines at Y
                    ' 42.
                    If mo_CkStyle.IsMICR Then
                        lo_Element = New cCkElement(cEnumB.CkElement.LINEMICR)
                        lo_Element.X = 2
                        lo_Element.Y = 1
                        lo_Block.ElementAL.Add(lo_Element)
                    End If
                    lo_Element = New cCkElement(cEnumB.CkElement.LINERIGHT)
                    lo_Element.X = 797
                    lo_Element.Y = 1
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.LINEVERTLEFT)
                    lo_Element.X = 2
                    lo_Element.Y = 22
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.LINEVERTTEAR)
                    lo_Element.X = 478
                    lo_Element.Y = 22
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.LINEVERTPERF)
                    lo_Element.X = 480
                    lo_Element.Y = 22
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.LINEVERTRIGHT)
                    lo_Element.X = 797
                    lo_Element.Y = 22
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.LINEBOTTOMLEFT)
                    lo_Element.X = 1
                    lo_Element.Y = 42
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.LINEBOTTOMRIGHT)
                    lo_Element.X = 797
                    lo_Element.Y = 42
                    lo_Block.ElementAL.Add(lo_Element)
                Case cEnumB.CkBlock.Message
                    ' Message uses the same top and vertical lines as Stub, but puts a MESSAGE
                    ' element at (2,42) in place of the two bottom lines.
                    If mo_CkStyle.IsMICR Then
                        lo_Element = New cCkElement(cEnumB.CkElement.LINEMICR)
                        lo_Element.X = 2
                        lo_Element.Y = 1
                        lo_Block.ElementAL.Add(lo_Element)
                    End If
                    lo_Element = New cCkElement(cEnumB.CkElement.LINERIGHT)
                    lo_Element.X = 797
                    lo_Element.Y = 1
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.LINEVERTLEFT)
                    lo_Element.X = 2
                    lo_Element.Y = 22
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.LINEVERTTEAR)
                    lo_Element.X = 478
                    lo_Element.Y = 22
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.LINEVERTPERF)
                    lo_Element.X = 480
                    lo_Element.Y = 22
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.LINEVERTRIGHT)
                    lo_Element.X = 797
                    lo_Element.Y = 22
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MESSAGE)
                    lo_Element.X = 2
                    lo_Element.Y = 42
                    lo_Block.ElementAL.Add(lo_Element)
                Case cEnumB.CkBlock.Data
                    ' Data places MULTISSLOT1 at (2,22), then two columns 20 units apart. The
                    ' column at X 16 has 13 elements from Y 50 to 290, and the column at X 420 has
                    ' 9 elements from Y 50 to 210.
                    If mo_CkStyle.IsMICR Then
                        lo_Element = New cCkElement(cEnumB.CkElement.LINEMICR)
                        lo_Element.X = 2
                        lo_Element.Y = 1
                        lo_Block.ElementAL.Add(lo_Element)
                    End If
                    lo_Element = New cCkElement(cEnumB.CkElement.LINERIGHT)
                    lo_Element.X = 797
                    lo_Element.Y = 1
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.LINEVERTRIGHT)
                    lo_Element.X = 797
                    lo_Element.Y = 22
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT1)
                    lo_Element.X = 2
                    lo_Element.Y = 22
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT2)
                    lo_Element.X = 16
                    lo_Element.Y = 50
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT3)
                    lo_Element.X = 16
                    lo_Element.Y = 70
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT4)
                    lo_Element.X = 16
                    lo_Element.Y = 90
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT5)
                    lo_Element.X = 16
                    lo_Element.Y = 110
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT6)
                    lo_Element.X = 16
                    lo_Element.Y = 130
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT7)
                    lo_Element.X = 16
                    lo_Element.Y = 150
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT8)
                    lo_Element.X = 16
                    lo_Element.Y = 170
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT9)
                    lo_Element.X = 16
                    lo_Element.Y = 190
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT10)
                    lo_Element.X = 16
                    lo_Element.Y = 210
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT11)
                    lo_Element.X = 16
                    lo_Element.Y = 230
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT12)
                    lo_Element.X = 16
                    lo_Element.Y = 250
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT11ZFOLD)
                    lo_Element.X = 16
                    lo_Element.Y = 270
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT13)
                    lo_Element.X = 16
                    lo_Element.Y = 290
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT14)
                    lo_Element.X = 420
                    lo_Element.Y = 50
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT15)
                    lo_Element.X = 420
                    lo_Element.Y = 70
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT16)
                    lo_Element.X = 420
                    lo_Element.Y = 90
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT17)
                    lo_Element.X = 420
                    lo_Element.Y = 110
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT18)
                    lo_Element.X = 420
                    lo_Element.Y = 130
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT21)
                    lo_Element.X = 420
                    lo_Element.Y = 150
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT22)
                    lo_Element.X = 420
                    lo_Element.Y = 170
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT23)
                    lo_Element.X = 420
                    lo_Element.Y = 190
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.MULTISSLOT24)
                    lo_Element.X = 420
                    lo_Element.Y = 210
                    lo_Block.ElementAL.Add(lo_Element)

                Case cEnumB.CkBlock.CheckHandwritten
                    ' CheckHandwritten repeats the one-check test because it is not covered by the
                    ' earlier Case.
                    If lb_Check Then
                        MessageBox.Show("There is already a check in the layout.  You can only have one check block.", "Too Many Checks", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        lo_Form.Dispose()
                        Exit Sub
                    End If
                    lo_Element = New cCkElement(cEnumB.CkElement.CODACCOUNTNO)
                    lo_Element.X = 200
                    lo_Element.Y = 8
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODBANKTRANSIT)
                    lo_Element.X = 482
                    lo_Element.Y = 8
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODCHECKNO)
                    lo_Element.X = 790
                    lo_Element.Y = 8
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODCHECKDATE)
                    lo_Element.X = 650
                    lo_Element.Y = 97
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODCHECKDATELABEL)
                    lo_Element.X = 655
                    lo_Element.Y = 106
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODCLIENT)
                    lo_Element.X = 12
                    lo_Element.Y = 125
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODCLIENTLABEL)
                    lo_Element.X = 80
                    lo_Element.Y = 150
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODAMOUNTLABEL)
                    lo_Element.X = 615
                    lo_Element.Y = 135
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODAMOUNT)
                    lo_Element.X = 620
                    lo_Element.Y = 150
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODCENTSCODE)
                    lo_Element.X = 18
                    lo_Element.Y = 195
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODDOLLARSCODE)
                    lo_Element.X = 775
                    lo_Element.Y = 185
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODVOID)
                    lo_Element.X = 480
                    lo_Element.Y = 254
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODACCOUNTNOLABEL)
                    lo_Element.X = 12
                    lo_Element.Y = 266
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODPAYTO)
                    lo_Element.X = 60
                    lo_Element.Y = 275
                    lo_Block.ElementAL.Add(lo_Element)

                Case cEnumB.CkBlock.StubHandwritten
                    ' Unlike the other stubs, StubHandwritten adds LINEMICR whatever the IsMICR
                    ' setting.
                    lo_Element = New cCkElement(cEnumB.CkElement.LINEMICR)
                    lo_Element.X = 2
                    lo_Element.Y = 1
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.LINERIGHT)
                    lo_Element.X = 797
                    lo_Element.Y = 1
                    lo_Block.ElementAL.Add(lo_Element)

                    ' Each value element sits at X 65 with a CODCLIENTLABEL element 65 units right
                    ' and 10 units lower. The pattern repeats at 40-unit steps from Y 90 to 210.
                    lo_Element = New cCkElement(cEnumB.CkElement.CODINVOICENO)
                    lo_Element.X = 65
                    lo_Element.Y = 90
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODCLIENTLABEL)
                    lo_Element.X = 130
                    lo_Element.Y = 100
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODGROSSAMOUNT)
                    lo_Element.X = 65
                    lo_Element.Y = 130
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODCLIENTLABEL)
                    lo_Element.X = 130
                    lo_Element.Y = 140
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODDISCOUNT)
                    lo_Element.X = 65
                    lo_Element.Y = 170
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODCLIENTLABEL)
                    lo_Element.X = 130
                    lo_Element.Y = 180
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODNETAMOUNT)
                    lo_Element.X = 65
                    lo_Element.Y = 210
                    lo_Block.ElementAL.Add(lo_Element)

                    lo_Element = New cCkElement(cEnumB.CkElement.CODCLIENTLABEL)
                    lo_Element.X = 130
                    lo_Element.Y = 220
                    lo_Block.ElementAL.Add(lo_Element)

            End Select
            ' The slot is set only after every refusal has passed. The rebuild then gives the new
            ' block the next Index and a label at its slot.
            lo_Block.Slot = li_Slot
            mo_CkStyle.BlockAL.Add(lo_Block)
            CreateBlockLabels()
            Fill()
        End If
        ' The chooser is disposed on the cancel path and the success path alike. The early exits
        ' dispose it themselves.
        lo_Form.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the block editor on the first selected block, passing the block object itself and the
    ''' current MICR checkbox state. If no block is selected, nothing happens.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        Dim lo_Block As New cCkBlock
        Dim lb_Selected As Boolean = False
        Dim lo_Form As frmCkEdit_BlockEdit


        ' For Each replaces the initial New cCkBlock. After the loop, lo_Block is used only when
        ' lb_Selected proves it is the selected block.
        For Each lo_Block In mo_CkStyle.BlockAL
            If lo_Block.Selected Then
                lb_Selected = True
                Exit For
            End If
        Next

        If lb_Selected Then
            lo_Form = New frmCkEdit_BlockEdit(lo_Block, chkMICR.Checked)
            lo_Form.ShowDialog()
            lo_Form.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Deletion is a status change, not a removal. The block stays in BlockAL, keeps taking an
    ''' Index number and is skipped by every Active test.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        For Each lo_Block As cCkBlock In mo_CkStyle.BlockAL
            If lo_Block.Selected Then
                lo_Block.Status = cEnum.Status.Deleted
                ' Clearing Selected makes the Fill below disable Modify and Delete.
                lo_Block.Selected = False
                Exit For
            End If
        Next
        CreateBlockLabels()
        Fill()
    End Sub

    ''' <summary>
    ''' Copies the style into the controls and shows the MICR box only when the program feature is
    ''' enabled. The title can be edited only when the style's RecordType is Modify; otherwise it is
    ''' read-only and left out of the tab order.
    ''' </summary>
    Private Sub frmBlockLayout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtTitle.Text = mo_CkStyle.Title
        chkMICR.Checked = mo_CkStyle.IsMICR
        chkMICR.Visible = fo_Program.Feature(cEnumB.ProgramFeature.UseMICR)
        CreateBlockLabels()
        Fill()

        If mo_CkStyle.RecordType = cEnum.RecordType.Modify Then
            txtTitle.ReadOnly = False
            txtTitle.TabStop = True
        Else
            txtTitle.ReadOnly = True
            txtTitle.TabStop = False
        End If
    End Sub

    ''' <summary>
    ''' Draws dotted separators at Y 91 and 182. Labels 84 high placed at tops 4, 95 and 186 span 4
    ''' to 88, 95 to 179 and 186 to 270, so each line falls in the gap between two slots.
    ''' </summary>
    Private Sub pnl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnl.Paint
        Dim lo_Pen As New Pen(Color.Black)
        lo_Pen.DashStyle = Drawing.Drawing2D.DashStyle.Dot

        e.Graphics.DrawLine(lo_Pen, 0, 91, pnl.Width, 91)
        e.Graphics.DrawLine(lo_Pen, 0, 182, pnl.Width, 182)
        lo_Pen.Dispose()
    End Sub


    Private Sub frmBlockLayout_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Pops the form stack held in fo_Core when the form closes, whichever button closed it.
        fo_Core.FormStack.Pop()
    End Sub

    Private Sub CreateBlockLabels()
        'Purpose:       add a BlockLabel to the panel control for each active block in the object

        Do While pnl.Controls.Count > 0
            ' Disposing a control removes it from its parent's Controls collection, so the count
            ' falls each pass and the loop ends.
            pnl.Controls(0).Dispose()
        Loop
        pnl.Controls.Clear()

        ' Every block, active or deleted, gets a sequential Index in BlockAL order. For example,
        ' [active, deleted, active] gives indices 1, 2 and 3, with labels only for 1 and 3.
        mi_MaxIndex = 0
        For Each lo_Block As cCkBlock In mo_CkStyle.BlockAL
            mi_MaxIndex += 1
            lo_Block.Index = mi_MaxIndex
            If lo_Block.Status = cEnum.Status.Active Then
                Dim lo_Label As New BlockLabel(lo_Block.Identifier)
                AddHandler lo_Label.DraggingFinished, AddressOf BlockLabel_DraggingFinished
                AddHandler lo_Label.SelectChanged, AddressOf BlockLabel_Select
                lo_Label.Index = lo_Block.Index
                lo_Label.Slot = lo_Block.Slot
                ' Copying Selected from the block keeps the selection across a rebuild.
                lo_Label.Selected = lo_Block.Selected
                ' Setting Parent adds the label to the panel's Controls, which Fill and
                ' BlockLabel_Select then walk.
                lo_Label.Parent = pnl
            End If
        Next

    End Sub

    ''' <summary>
    ''' Places each label by slot at Top 4, 95 or 186, which are 91 apart; a slot outside 0 to 2
    ''' leaves Top unchanged. It then enables Modify and Delete only if some label is selected.
    ''' </summary>
    Private Sub Fill()
        Dim lb_Selected As Boolean


        ' Hides the panel while labels move, so they are not redrawn one at a time.
        pnl.Visible = False

        For Each lo_Label As BlockLabel In pnl.Controls
            Select Case lo_Label.Slot
                Case 0
                    lo_Label.Top = 4
                Case 1
                    lo_Label.Top = 95
                Case 2
                    lo_Label.Top = 186
            End Select

            If lo_Label.Selected Then
                lb_Selected = True
            End If
            lo_Label.Visible = True
        Next
        pnl.Visible = True
        ' The buttons are refreshed only here. A left click reaches this method through
        ' DraggingFinished, but a click with another button only changes the selection.
        btnModify.Enabled = lb_Selected
        btnDelete.Enabled = lb_Selected
    End Sub

    ''' <summary>
    ''' Turns the drop Y into a target slot, using the tops of slots 1 and 2 as thresholds. It then
    ''' swaps slots between the dragged block and any active block in the target. For example, a
    ''' drop at Y 120 targets slot 1.
    ''' </summary>
    Private Sub BlockLabel_DraggingFinished(ByVal ai_Index As Integer, ByVal ai_Y As Integer)

        Dim li_Index As Integer
        Dim li_Slot As Integer
        Dim li_Y As Integer

        If ai_Y < 95 Then
            li_Y = 0
        ElseIf ai_Y < 186 Then
            li_Y = 1
        Else
            li_Y = 2
        End If

        ' Finds the dragged block's current slot, which becomes the destination of whatever block
        ' occupies the target.
        For Each lo_Block As cCkBlock In mo_CkStyle.BlockAL
            If lo_Block.Status = cEnum.Status.Active And lo_Block.Index = ai_Index Then
                li_Index = ai_Index
                li_Slot = lo_Block.Slot
                Exit For
            End If
        Next

        ' Example: the dragged block is in slot 0 and is dropped at Y 200, so the target is slot
        ' 2. The block in slot 2 moves to 0 and the dragged block to 2. Dropped in its own slot,
        ' the two assignments cancel out and nothing changes.
        For Each lo_Block As cCkBlock In mo_CkStyle.BlockAL
            If lo_Block.Status = cEnum.Status.Active Then
                If lo_Block.Slot = li_Y Then
                    lo_Block.Slot = li_Slot
                End If
                If lo_Block.Index = li_Index Then
                    lo_Block.Slot = li_Y
                End If
            End If
        Next
        ' The rebuild snaps the label, which the drag moved freely, back to its slot position.
        CreateBlockLabels()
        Fill()
    End Sub

    ''' <summary>
    ''' Makes the selection exclusive by Index on both the blocks and the labels. Setting a label's
    ''' Selected also changes its font.
    ''' </summary>
    Private Sub BlockLabel_Select(ByVal ai_Index As Integer)
        For Each lo_Block As cCkBlock In mo_CkStyle.BlockAL
            If lo_Block.Index = ai_Index Then
                lo_Block.Selected = True
            Else
                lo_Block.Selected = False
            End If
        Next
        For Each lo_Label As BlockLabel In pnl.Controls
            If lo_Label.Index = ai_Index Then
                lo_Label.Selected = True
            Else
                lo_Label.Selected = False
            End If
        Next
    End Sub

    Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
        ' Normalizes the title through cGenB.ProperNoun whenever the text box is validated.
        txtTitle.Text = cGenB.ProperNoun(txtTitle.Text)
    End Sub

    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        Dim lo_Form As frmCkEdit_BlockLayoutAdv
        ' The title is pushed into the style first, so the advanced form, which gets the same
        ' object, sees the unsaved text.
        mo_CkStyle.Title = txtTitle.Text
        lo_Form = New frmCkEdit_BlockLayoutAdv(mo_CkStyle)
        lo_Form.ShowDialog()
        lo_Form.Dispose()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help processing from also running.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fo_Core.fPrimary, "CkStyleMod")
    End Sub


    ''' <summary>
    ''' A label for one block, drawn in the panel. It can be dragged vertically only. On a press it
    ''' raises SelectChanged, and on a left-button release it raises DraggingFinished with the drop
    ''' Y in panel coordinates.
    ''' </summary>
    Private Class BlockLabel
        Inherits Label

        Private mb_Selected As Boolean
        Private mi_Index As Integer
        Private mi_Slot As Integer
        Public Event SelectChanged(ByVal ai_Index As Integer)
        Public Event DraggingFinished(ByVal ai_Index As Integer, ByVal ai_Y As Integer)

        ''' <summary>
        ''' Check variants are tinted, and other blocks are white. Z-fold blocks are narrower and
        ''' inset (Left 12, width 196) but share the centre X 110 with the others (Left 4, width
        ''' 212). Every height is 84, within the 91-unit slot pitch. An unlisted identifier keeps
        ''' the default label text and size.
        ''' </summary>
        Public Sub New(ByVal ai_Identifier As Integer)
            TextAlign = ContentAlignment.MiddleCenter
            BorderStyle = BorderStyle.FixedSingle
            Select Case ai_Identifier
                Case cEnumB.CkBlock.Check
                    Me.Text = "Check Block"
                    Me.BackColor = Color.FromArgb(230, 255, 255)
                    Me.Left = 4
                    Me.Size = New Size(212, 84)
                Case cEnumB.CkBlock.Stub
                    Me.Text = "Stub Block"
                    Me.BackColor = Color.White
                    Me.Left = 4
                    Me.Size = New Size(212, 84)
                Case cEnumB.CkBlock.Message
                    Me.Text = "Message Block"
                    Me.BackColor = Color.White
                    Me.Left = 4
                    Me.Size = New Size(212, 84)
                Case cEnumB.CkBlock.Data
                    Me.Text = "Setup Data Block"
                    Me.BackColor = Color.White
                    Me.Left = 4
                    Me.Size = New Size(212, 84)
                Case cEnumB.CkBlock.CheckBuisZFold
                    Me.Text = "Z-Fold Check Block"
                    Me.BackColor = Color.FromArgb(230, 255, 255)
                    Me.Left = 12
                    Me.Size = New Size(196, 84)
                Case cEnumB.CkBlock.StubZFold
                    Me.Text = "Z-Fold Stub Block"
                    Me.BackColor = Color.White
                    Me.Left = 12
                    Me.Size = New Size(196, 84)
                Case cEnumB.CkBlock.CheckAddressZFold
                    Me.Text = "Z-Fold Address Block"
                    Me.BackColor = Color.White
                    Me.Left = 12
                    Me.Size = New Size(196, 84)
                Case cEnumB.CkBlock.CheckHandwritten
                    Me.Text = "Handwritten Check Block"
                    Me.BackColor = Color.FromArgb(230, 255, 255)
                    Me.Left = 4
                    Me.Size = New Size(212, 84)
                Case cEnumB.CkBlock.StubHandwritten
                    Me.Text = "Handwritten Stub Block"
                    Me.BackColor = Color.White
                    Me.Left = 4
                    Me.Size = New Size(212, 84)
            End Select
        End Sub

        ''' <summary>
        ''' Only the left button starts a drag, but any button brings the label to the front and
        ''' selects its block.
        ''' </summary>
        Private Sub Block_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
            If e.Button = Windows.Forms.MouseButtons.Left Then
                mb_Dragging = True
                mi_MouseDownY = e.Y
            End If
            Me.BringToFront()
            RaiseEvent SelectChanged(Me.Index)
        End Sub

        ''' <summary>
        ''' X stays fixed. Because e.Y is relative to the label, which itself moves, adding the
        ''' offset from the press point keeps the grab point under the cursor. For example, a press
        ''' at 30 on a label at Top 95 and a move to e.Y 40 puts Top at 105.
        ''' </summary>
        Private Sub Block_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
            Dim lo_Pos As New Point
            If mb_Dragging Then
                lo_Pos.X = Left
                lo_Pos.Y = Location.Y + (e.Y - mi_MouseDownY)
                Me.Location = lo_Pos
            End If
        End Sub

        ''' <summary>
        ''' Converts the release point to panel coordinates. For example, a label at Top 150
        ''' released at e.Y 20 gives 170, which is slot 1. A value of e.Y above the label height of
        ''' 84 is reduced by 84 first.
        ''' </summary>
        Private Sub Block_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Dim li_Y As Integer
                mb_Dragging = False
                li_Y = e.Y
                If li_Y > 84 Then
                    li_Y -= 84
                End If
                li_Y = Me.Location.Y + li_Y
                RaiseEvent DraggingFinished(mi_Index, li_Y)
            End If
        End Sub

        Public Property Index() As Integer
            Get
                Return mi_Index
            End Get
            Set(ByVal Value As Integer)
                mi_Index = Value
            End Set
        End Property

        Public Property Slot() As Integer
            Get
                Return mi_Slot
            End Get
            Set(ByVal Value As Integer)
                mi_Slot = Value
            End Set
        End Property

        Public Property Selected() As Boolean
            Get
                Return mb_Selected
            End Get
            Set(ByVal Value As Boolean)
                ' Selection is shown only through the font: bold 10 point when selected, regular
                ' 8.5 point otherwise. A new Font is created on every assignment.
                mb_Selected = Value
                If mb_Selected Then
                    Me.Font = New Font(Me.Font.FontFamily, 10, FontStyle.Bold)
                Else
                    Me.Font = New Font(Me.Font.FontFamily, 8.5, FontStyle.Regular)
                End If
            End Set
        End Property
    End Class
End Class
