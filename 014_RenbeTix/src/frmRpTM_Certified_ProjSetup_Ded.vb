' Lets the user choose up to two deduction or withholding items for a certified project by
' dragging them from a list into two drop boxes, and set whether the deduction list is included.
' Load fills the list and turns the project's two stored ids into report items held in mo_RpItem1
' and mo_RpItem2. Every drag uses the custom RpItemFormat, so only items from this form are
' accepted. Each drop stores the item in one of those two fields and FillDropBoxes shows it again.
' Only OK writes the chosen ids and the checkbox back to the project; Cancel leaves the project
' unchanged.
Imports System.Data.OleDb

Imports dNet = dotnetapp1
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support.cEnumB

Public Class frmRpTM_Certified_ProjSetup_Ded
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Project supplied by the caller; it is read in Load and changed only in btnOK_Click.
    ''' </summary>
    Dim mo_Project As clsCertifiedProject
    ''' <summary>
    ''' Current content of drp1; its IdItem is what OK stores in IdCoDed_1.
    ''' </summary>
    Dim mo_RpItem1 As clsRpItem
    Dim mo_RpItem2 As clsRpItem
    ''' <summary>
    ''' Named clipboard format shared by every drag source and drop target here, so DragEnter can
    ''' tell this form's items from other dragged data.
    ''' </summary>
    Dim RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

    Sub New(ByVal ao_Project As clsCertifiedProject)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        mo_Project = ao_Project

    End Sub

    ''' <summary>
    ''' The list is built in a fixed order: the built-in State Withholding item, then the deduction
    ''' rows from the database, then a Blank entry used to clear a box.
    ''' </summary>
    Private Sub frmRpTM_Certified_ProjSetup_Ded_Load( _
        ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim l_CmdTmp As New OleDbCommand
        l_CmdTmp.Connection = go_Company.Connection

        lst.Items.Clear()
        lst.DisplayMember = "Title"

        'ADD State Withholding.
        Dim lo_RpItem As New clsRpItem
        lo_RpItem.Title = "State Withholding"
        lo_RpItem.Abbreviation = clsCertifiedProject.CertItemAbbreviation(clsCertifiedProject.ppCertItem.StateWithholding)
        lo_RpItem.Family = cEnumB.RpItemFamily._Tax
        ' 1001 is the same id the project stores for State Withholding, so the mapping further
        ' down recognises it.
        lo_RpItem.IdItem = 1001
        lst.Items.Add(lo_RpItem)

        ' The filter values are joined into the SQL as literal text and rows come back in
        ' ListPosition order.
        l_CmdTmp.CommandText = _
            "SELECT Id, Title, Abbreviation FROM aCoDed WHERE Payer = " & 1 & " AND Id = IdHook AND Status = " & _
             1 & " AND Anchor <> " & _
            5 & " AND Anchor <> " & _
            7 & " AND Anchor <> " & _
            1 & " AND Anchor <> " & _
            2 & " AND Anchor <> " & _
            3 & " AND Anchor <> " & _
            9 & " AND Anchor <> " & _
            10 & " AND Anchor <> " & _
            11 & _
            " ORDER BY ListPosition"

        Dim z As OleDbDataReader = l_CmdTmp.ExecuteReader
        Try
        While z.Read

            lo_RpItem = New clsRpItem
            lo_RpItem.Title = z!Title
            lo_RpItem.Abbreviation = z!Abbreviation
            lo_RpItem.Family = cEnumB.RpItemFamily._Ded
            ' CShort throws an OverflowException if an Id falls outside the Short range.
            lo_RpItem.IdItem = CShort(z!Id)
            lst.Items.Add(lo_RpItem)

        End While
        Finally
            ' Closing in Finally releases the reader even if building an item fails, so the shared
            ' company connection can run its next command.
            z.Close()
        End Try

        lo_RpItem = New clsRpItem
        lo_RpItem.Title = clsCertifiedProject.CertItemAbbreviation(clsCertifiedProject.ppCertItem.Blank)
        lo_RpItem.Abbreviation = clsCertifiedProject.CertItemAbbreviation(clsCertifiedProject.ppCertItem.Blank)
        lo_RpItem.Family = cEnumB.RpItemFamily._Blank
        lo_RpItem.IdItem = 0
        lst.Items.Add(lo_RpItem)

        ' Maps the stored id to an item: 0 gives Blank, 1001 and 1002 give the two withholding
        ' taxes, and any other id is read as a deduction. For example, 1002 becomes a _Tax item
        ' with the local withholding abbreviation.
        If mo_Project.IdCoDed_1 = 0 Then
            mo_RpItem1 = New clsRpItem(RpIdentifier.None, _
                cEnumB.RpItemFamily._Blank, 0)
            mo_RpItem1.Abbreviation = clsCertifiedProject.CertItemAbbreviation(clsCertifiedProject.ppCertItem.Blank)
        ElseIf mo_Project.IdCoDed_1 = 1001 Then
            mo_RpItem1 = New clsRpItem(RpIdentifier.None, _
                cEnumB.RpItemFamily._Tax, 1001)
            mo_RpItem1.Abbreviation = clsCertifiedProject.CertItemAbbreviation(clsCertifiedProject.ppCertItem.StateWithholding)

        ElseIf mo_Project.IdCoDed_1 = 1002 Then
            mo_RpItem1 = New clsRpItem(RpIdentifier.None, _
                cEnumB.RpItemFamily._Tax, 1002)
            mo_RpItem1.Abbreviation = clsCertifiedProject.CertItemAbbreviation(clsCertifiedProject.ppCertItem.LocalWithholding)

        Else
            mo_RpItem1 = New clsRpItem( _
                RpIdentifier.None, cEnumB.RpItemFamily._Ded, mo_Project.IdCoDed_1)
            ' A deduction's abbreviation is looked up by id, because the stored project keeps only
            ' the id.
            mo_RpItem1.Abbreviation = clsCoDed.GetAbbreviation(mo_Project.IdCoDed_1)

        End If

        If mo_Project.IdCoDed_2 = 0 Then
            mo_RpItem2 = New clsRpItem(RpIdentifier.None, _
                cEnumB.RpItemFamily._Blank, 0)
            mo_RpItem2.Abbreviation = clsCertifiedProject.CertItemAbbreviation(clsCertifiedProject.ppCertItem.Blank)

        ElseIf mo_Project.IdCoDed_2 = 1001 Then
            mo_RpItem2 = New clsRpItem(RpIdentifier.None, cEnumB.RpItemFamily._Tax, 1001)
            mo_RpItem2.Abbreviation = clsCertifiedProject.CertItemAbbreviation(clsCertifiedProject.ppCertItem.StateWithholding)

        ElseIf mo_Project.IdCoDed_2 = 1002 Then
            mo_RpItem2 = New clsRpItem(RpIdentifier.None, cEnumB.RpItemFamily._Tax, 1002)
            mo_RpItem2.Abbreviation = clsCertifiedProject.CertItemAbbreviation(clsCertifiedProject.ppCertItem.LocalWithholding)

        Else
            mo_RpItem2 = New clsRpItem(RpIdentifier.None, _
                cEnumB.RpItemFamily._Ded, mo_Project.IdCoDed_2)
            mo_RpItem2.Abbreviation = clsCoDed.GetAbbreviation(mo_Project.IdCoDed_2)

        End If

        Call FillDropBoxes()
        chkDed.Checked = mo_Project.IncludeDedList

    End Sub

    '*** Routine for intercepting a mouse down event .
    Private Sub lst_MouseDown( _
        ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles lst.MouseDown

        Dim l_ListBox As ListBox = CType(sender, ListBox)

        ' IndexFromPoint gives -1 when the click is not on an item, so no drag starts.
        Dim l_Idx As Integer = l_ListBox.IndexFromPoint(New Point(e.X, e.Y))
        If l_Idx >= 0 Then

            'Select the item under the mouse pointer 
            l_ListBox.SetSelected(l_Idx, True)

            Dim lo_RpItemSource As clsRpItem = l_ListBox.Items(l_Idx)
            ' A new item is built for the drag, so the drop box gets this object rather than the
            ' list entry. Title is not copied, and Status is forced to Active.
            Dim lo_RpItemDestiny As New clsRpItem

            lo_RpItemDestiny.Abbreviation = lo_RpItemSource.Abbreviation
            lo_RpItemDestiny.Family = lo_RpItemSource.Family
            lo_RpItemDestiny.IdItem = lo_RpItemSource.IdItem
            lo_RpItemDestiny.Status = cEnum.Status.Active

            Dim lo_DataObject As New DataObject(RpItemFormat.Name, lo_RpItemDestiny)

            'Create the DragDrop effect.
            l_ListBox.DoDragDrop(lo_DataObject, DragDropEffects.Copy)

        End If

    End Sub

    Private Sub drp1_DragDrop(ByVal sender As Object, _
ByVal e As System.Windows.Forms.DragEventArgs) Handles drp1.DragDrop
        ' Replaces the box's item with the dragged one, then refreshes both boxes from the fields.
        mo_RpItem1 = CType(CType(e.Data.GetData(RpItemFormat.Name), clsRpItem), clsRpItem)
        Call FillDropBoxes()
    End Sub

    Private Sub drp2_DragDrop(ByVal sender As Object, _
ByVal e As System.Windows.Forms.DragEventArgs) Handles drp2.DragDrop
        mo_RpItem2 = CType(CType(e.Data.GetData(RpItemFormat.Name), clsRpItem), clsRpItem)
        Call FillDropBoxes()
    End Sub

    Private Sub DragBox_DragEnter(ByVal sender As Object, _
       ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles drp1.DragEnter, drp2.DragEnter
        ' Copy is granted only to a dragged report item; without an allowed effect, DragDrop never
        ' fires, so text or files dragged in from elsewhere are refused.
        If e.Data.GetDataPresent(RpItemFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    '*** The rp item is pulled from the drop box.
    Private Sub drp1_MouseDown( _
 ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
 Handles drp1.MouseDown

        ' The box is emptied before the drag starts. If the item is dropped back on a box, that
        ' box's DragDrop refills it; otherwise the box stays empty.
        Dim lo_RpItemSource As New clsRpItem
        lo_RpItemSource.Family = drp1.RpItem.Family
        lo_RpItemSource.IdItem = drp1.RpItem.IdItem
        lo_RpItemSource.Abbreviation = drp1.RpItem.Abbreviation
        lo_RpItemSource.Status = cEnum.Status.Active

        'Empty box.
        mo_RpItem1 = New clsRpItem
        ' The control is cleared directly here rather than through FillDropBoxes.
        drp1.RpItem = New clsRpItem

        Dim lo_DataObject As New DataObject(RpItemFormat.Name, lo_RpItemSource)

        'Create the DragDrop effect.
        drp1.DoDragDrop(lo_DataObject, DragDropEffects.Copy)

    End Sub

    '*** The rp item is pulled from the drop box.
    Private Sub drp2_MouseDown( _
 ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
 Handles drp2.MouseDown

        Dim lo_RpItemSource As New clsRpItem
        lo_RpItemSource.Family = drp2.RpItem.Family
        lo_RpItemSource.IdItem = drp2.RpItem.IdItem
        lo_RpItemSource.Title = drp2.RpItem.Title
        lo_RpItemSource.Abbreviation = drp2.RpItem.Abbreviation
        lo_RpItemSource.Status = cEnum.Status.Active

        'Empty box.
        mo_RpItem2 = New clsRpItem
        drp2.RpItem = New clsRpItem

        Dim lo_DataObject As New DataObject(RpItemFormat.Name, lo_RpItemSource)

        'Create the DragDrop effect.
        drp2.DoDragDrop(lo_DataObject, DragDropEffects.Copy)

    End Sub

    ''' <summary>
    ''' Keeps both boxes in step with mo_RpItem1 and mo_RpItem2; call it after either field changes.
    ''' </summary>
    Private Sub FillDropBoxes()

        drp1.RpItem = mo_RpItem1
        drp2.RpItem = mo_RpItem2

    End Sub


    Private Sub btnOK_Click( _
 ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Writing IdItem back lets Load rebuild the same items next time. For example, dropping
        ' State Withholding into box 2 stores 1001 in IdCoDed_2, which the mapping turns back into
        ' that tax.
        mo_Project.IdCoDed_1 = mo_RpItem1.IdItem
        mo_Project.IdCoDed_2 = mo_RpItem2.IdItem
        mo_Project.IncludeDedList = chkDed.Checked
        Me.Close()

    End Sub

    Private Sub btnCancel_Click( _
 ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing without writing leaves the project as it was.
        Me.Close()
    End Sub

    Private Sub btnHelp_Click( _
  ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub FormHelpRequested( _
              ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled stops it from passing on to parent controls, so only this
        ' form's help topic opens.
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "RpTM_Certified_Ded")
    End Sub

End Class
