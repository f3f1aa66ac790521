' Sets up the management report options form as it opens. It copies the saved settings from the
' shared go_RpController into the controls and builds every list the user picks from. Title,
' button text, the active and inactive flags, the column count and the sort choice all come from
' that controller. The sort combo and lstMan are built from fixed management items, plus custom
' labor and hours-tracking items that are added only when their program features are on. Three
' more list boxes are filled from the company database through one reused OleDb command. Only then
' does it call the controller's FillRpItems and the form's FillDropBoxes, so both run against
' fully populated lists.
Imports RenbeTix.Support
Imports RenbeTix.Support.cGenB
Imports System.Drawing.Printing
Imports System.Data.OleDb

Partial Public Class frmRpMN_Management_Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load handler that runs once as the form opens, before the user can touch any control, so
    ''' every control ends up with a saved value or a default. The order of steps matters. The sort
    ''' combo must be filled before its saved selection is restored. The four list boxes must be
    ''' filled before FillRpItems and FillDropBoxes run at the end. An exception from the database
    ''' section leaves this handler after the Finally block has closed the reader and disposed the
    ''' command.
    ''' </summary>
    Private Sub frmRpMN_Management_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A fresh Bitmap is built from the button image so MakeTransparent works on a copy, and
        ' the copy then replaces the image. White pixels become see-through, so the arrow graphic
        ' blends with the button face. This needs the button to already carry an image from the
        ' designer.
        Dim lo_Bmp As Drawing.Bitmap
        lo_Bmp = New Bitmap(Me.btnLeft.Image)
        lo_Bmp.MakeTransparent(System.Drawing.Color.White)
        Me.btnLeft.Image = lo_Bmp

        ' Same copy-and-make-transparent treatment for the right arrow button, which has the same
        ' need for a designer-assigned image.
        lo_Bmp = New Bitmap(Me.btnRight.Image)
        lo_Bmp.MakeTransparent(System.Drawing.Color.White)
        Me.btnRight.Image = lo_Bmp

        ' Only the five listed management report identifiers tie these controls to the support
        ' flag. For any other identifier the four controls keep whatever Enabled state the
        ' designer gave them.
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ManChecklist, cEnumR.RpIdentifier.ManRoster, _
                cEnumR.RpIdentifier.ManRosterLite, cEnumR.RpIdentifier.ManSigLines, _
                cEnumR.RpIdentifier.ManSubMngr
                ' Enabled follows go_Program.TechSupport. With it on, the user can edit the title,
                ' button text and both status filters; with it off, the saved values are shown but
                ' locked.
                Me.txtTitle.Enabled = go_Program.TechSupport
                Me.txtButton.Enabled = go_Program.TechSupport
                Me.chkActive.Enabled = go_Program.TechSupport
                Me.chkInactive.Enabled = go_Program.TechSupport
        End Select

        ' Values come from the controller, which keeps them between openings of the form, so
        ' closing and reopening shows the last saved settings.
        txtTitle.Text = go_RpController.Title
        txtButton.Text = go_RpController.ButtonText
        ' CBool turns the stored integers into check states. Zero gives unchecked, and any nonzero
        ' value, such as 1 or -1, gives checked.
        chkActive.Checked = CBool(go_RpController.MiscIntA)
        chkInactive.Checked = CBool(go_RpController.MiscIntB)

        ' The up-down shows one more than the stored ColumnsPerPage, so a stored 1 appears as 2.
        ' Assigning a NumericUpDown Value outside its Minimum and Maximum throws, so the stored
        ' number plus one must lie inside the range set in the designer.
        Me.nudColumns.Value = go_RpController.ColumnsPerPage + 1
        ' Only the two-column case runs ShiftFixed and SetDropBoxes at this point; every other
        ' value leaves the layout as designed. In that case SetDropBoxes runs before any list on
        ' the form has been filled.
        If Me.nudColumns.Value = 2 Then
            ShiftFixed()
            SetDropBoxes()
        End If

        ' Setup the sort drop down
        Me.cboSort.DisplayMember = "Display"

        ' When a change is made here be sure to make the appropriate change
        ' in method "SortUsed" in cRpController (!!!!!!!!)
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.NameFullCo), cEnumB.RpManagementItem.NameFullCo, cEnumB.RpItemFamily.RpMngr))
        ' Each sort entry pairs the text from ManagementItemAsString with the management item id
        ' and the RpMngr family. The restore loop further down matches on the id alone.
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.NameLastFirst), cEnumB.RpManagementItem.NameLastFirst, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.EmpFirstOne2), cEnumB.RpManagementItem.EmpFirstOne2, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.EmpFirstTwo), cEnumB.RpManagementItem.EmpFirstTwo, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.EmpLast2), cEnumB.RpManagementItem.EmpLast2, cEnumB.RpItemFamily.RpMngr))

        ' The order of these Add calls is the order the user sees in the drop down. It differs in
        ' places from the order used for lstMan below, so reordering one list does not change the
        ' other.
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.AddressCity), cEnumB.RpManagementItem.AddressCity, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.AddressState), cEnumB.RpManagementItem.AddressState, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.AddressZip), cEnumB.RpManagementItem.AddressZip, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.AddressCountry), cEnumB.RpManagementItem.AddressCountry, cEnumB.RpItemFamily.RpMngr))

        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.DateBirth), cEnumB.RpManagementItem.DateBirth, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.DateHire), cEnumB.RpManagementItem.DateHire, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.SSeq), cEnumB.RpManagementItem.SSeq, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.DateRaise), cEnumB.RpManagementItem.DateRaise, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.TwoDed), cEnumB.RpManagementItem.TwoDed, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.TwoDedTax), cEnumB.RpManagementItem.TwoDedTax, cEnumB.RpItemFamily.RpMngr))
        ' CustomField and CustomBit are ordinary management items in the RpMngr family. They are
        ' separate from the feature-gated custom labor entries added a few lines below.
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.CustomField), cEnumB.RpManagementItem.CustomField, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.CustomBit), cEnumB.RpManagementItem.CustomBit, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.Ethnicity), cEnumB.RpManagementItem.Ethnicity, cEnumB.RpItemFamily.RpMngr))

        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.Gender), cEnumB.RpManagementItem.Gender, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.MaritalStatus), cEnumB.RpManagementItem.MaritalStatus, cEnumB.RpItemFamily.RpMngr))

        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.NameLast), cEnumB.RpManagementItem.NameLast, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.NameMiddle), cEnumB.RpManagementItem.NameMiddle, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.NameFirst), cEnumB.RpManagementItem.NameFirst, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.EmpNumber), cEnumB.RpManagementItem.EmpNumber, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.SSoc), cEnumB.RpManagementItem.SSoc, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.Location), cEnumB.RpManagementItem.Location, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.Department), cEnumB.RpManagementItem.Department, cEnumB.RpItemFamily.RpMngr))

        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.FullTime), cEnumB.RpManagementItem.FullTime, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.PayType), cEnumB.RpManagementItem.PayType, cEnumB.RpItemFamily.RpMngr))
        'codes
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.JobCode), cEnumB.RpManagementItem.JobCode, cEnumB.RpItemFamily.RpMngr))
        ' Codes, termination and active status are always offered as sort choices, whatever
        ' features are on.
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.WorkCompCode), cEnumB.RpManagementItem.WorkCompCode, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.DateTermination), cEnumB.RpManagementItem.DateTermination, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.ActiveInactive), cEnumB.RpManagementItem.ActiveInactive, cEnumB.RpItemFamily.RpMngr))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.TerminationType), cEnumB.RpManagementItem.TerminationType, cEnumB.RpItemFamily.RpMngr))
        ' Custom labor fields join the sort list only when the ShowsCustom feature is on. Their
        ' text comes from clsCoCustom.GetTitle, and their id is the integer value of the
        ' CoLaborCustom member. They are tagged with the CustomField family rather than RpMngr.
        If go_Program.Feature(cEnumB.ProgramFeature.ShowsCustom) Then
            ' The same EmLabor record type is passed for each of the eight slots; only the
            ' CoLaborCustom member changes, which gives each slot its own title and id.
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(cEnumB.EmRc.EmLabor, CInt(cEnumB.CoLaborCustom.Labor1)), CInt(cEnumB.CoLaborCustom.Labor1), cEnumB.RpItemFamily.CustomField))
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(cEnumB.EmRc.EmLabor, CInt(cEnumB.CoLaborCustom.Labor2)), CInt(cEnumB.CoLaborCustom.Labor2), cEnumB.RpItemFamily.CustomField))
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(cEnumB.EmRc.EmLabor, CInt(cEnumB.CoLaborCustom.Labor3)), CInt(cEnumB.CoLaborCustom.Labor3), cEnumB.RpItemFamily.CustomField))
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(cEnumB.EmRc.EmLabor, CInt(cEnumB.CoLaborCustom.Labor4)), CInt(cEnumB.CoLaborCustom.Labor4), cEnumB.RpItemFamily.CustomField))
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(cEnumB.EmRc.EmLabor, CInt(cEnumB.CoLaborCustom.Division)), CInt(cEnumB.CoLaborCustom.Division), cEnumB.RpItemFamily.CustomField))
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(cEnumB.EmRc.EmLabor, CInt(cEnumB.CoLaborCustom.Category)), CInt(cEnumB.CoLaborCustom.Category), cEnumB.RpItemFamily.CustomField))
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(cEnumB.EmRc.EmLabor, CInt(cEnumB.CoLaborCustom.Union)), CInt(cEnumB.CoLaborCustom.Union), cEnumB.RpItemFamily.CustomField))
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(cEnumB.EmRc.EmLabor, CInt(cEnumB.CoLaborCustom.Shift)), CInt(cEnumB.CoLaborCustom.Shift), cEnumB.RpItemFamily.CustomField))
        End If
        ' Hours-tracking items are appended last and only under the ShowsTrackHours feature. With
        ' both features off, the sort list ends at TerminationType.
        If go_Program.Feature(cEnumB.ProgramFeature.ShowsTrackHours) Then
            cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.TrackProjectOne), cEnumB.RpManagementItem.TrackProjectOne, cEnumB.RpItemFamily.RpMngr))
            cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.TrackNumOne), cEnumB.RpManagementItem.TrackNumOne, cEnumB.RpItemFamily.RpMngr))
            cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.TrackProjectTwo), cEnumB.RpManagementItem.TrackProjectTwo, cEnumB.RpItemFamily.RpMngr))
            cboSort.Items.Add(New cListItem(ManagementItemAsString(cEnumB.RpManagementItem.TrackNumTwo), cEnumB.RpManagementItem.TrackNumTwo, cEnumB.RpItemFamily.RpMngr))
        End If

        ' run through combobox until you find the item's "sort used" id
        Dim li_Index As Integer

        ' Walks the combo from the top and stops at the first item whose Id equals the saved
        ' MiscIntC. If the saved item belongs to a feature that is now off, nothing matches and
        ' SelectedIndex stays at -1, which the default step below turns into 0. The combo always
        ' has the fixed items, so index 0 exists.
        For li_Index = 0 To cboSort.Items.Count - 1
            ' Only Id is compared, not the family. If a custom labor id were numerically equal to
            ' a management item id, the entry nearer the top would be chosen. The CType needs
            ' every combo entry to be a cListItem, and every entry added above is one.
            If CType(Me.cboSort.Items.Item(li_Index), cListItem).Id = go_RpController.MiscIntC Then
                cboSort.SelectedIndex = li_Index
                Exit For
            End If
        Next

        ' default to the first index
        If cboSort.SelectedIndex = -1 Then cboSort.SelectedIndex = 0

        ' Clearing first means the list holds only what this method adds, even if the list already
        ' had items.
        lstMan.Items.Clear()
        ' DisplayMember makes each clsRpItem show its Title property in the list.
        lstMan.DisplayMember = "Title"

        Dim lo_Item As clsRpItem
        Dim le_Id As cEnumR.RpIdentifier = go_RpController.Identifier
        ' The label and list are switched on for every report identifier, unlike the title and
        ' status controls above, which depend on the identifier.
        lblMan.Enabled = True
        lstMan.Enabled = True

        ' employee management items
        lo_Item = New clsRpItem
        ' Each management entry is a clsRpItem holding four things: the visible Title, the
        ' Abbreviation from ManagementAbbreviation, the RpMngr family and the item id. Family and
        ' id together tell one entry apart from the custom-field and company entries built later.
        ' This first entry uses a literal title instead of ManagementItemAsString.
        With lo_Item
            .Title = "Full Name"
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.EmpName)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.EmpName
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.NameFullCo)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.NameFullCo)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.NameFullCo
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.NameLastFirst)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.NameLastFirst)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.NameLastFirst
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.EmpFirstOne2)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.EmpFirstOne2)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.EmpFirstOne2
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.EmpFirstTwo)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.EmpFirstTwo)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.EmpFirstTwo
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.EmpLast2)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.EmpLast2)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.EmpLast2
        End With
        lstMan.Items.Add(lo_Item)

        ' The three address entries also use literal titles. AddressAll is offered as its own item
        ' alongside the single address lines, and none of these three is a sort choice.
        lo_Item = New clsRpItem
        With lo_Item
            .Title = "Address Line One"
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.AddressOne)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.AddressOne
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = "Address Line Two"
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.AddressTwo)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.AddressTwo
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = "Address Combined"
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.AddressAll)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.AddressAll
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.AddressCity)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.AddressCity)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.AddressCity
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.AddressState)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.AddressState)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.AddressState
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.AddressZip)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.AddressZip)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.AddressZip
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.AddressCountry)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.AddressCountry)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.AddressCountry
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.DateBirth)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.DateBirth)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.DateBirth
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.DateHire)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.DateHire)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.DateHire
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.SSeq)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.SSeq)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.SSeq
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.DateRaise)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.DateRaise)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.DateRaise
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            ' TwoDedTax is listed ahead of TwoDed here, the reverse of the sort combo.
            ' TwoDedNonTax appears only in this list, not among the sort choices.
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.TwoDedTax)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.TwoDedTax)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.TwoDedTax
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.TwoDed)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.TwoDed)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.TwoDed
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.TwoDedNonTax)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.TwoDedNonTax)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.TwoDedNonTax
        End With
        lstMan.Items.Add(lo_Item)

        ' employee management items
        lo_Item = New clsRpItem
        ' Custom field and custom bit entries stay in the RpMngr family, unlike the feature-gated
        ' labor entries further down, which use the CustomField family.
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.CustomField)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.CustomField)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.CustomField
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.CustomBit)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.CustomBit)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.CustomBit
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.Gender)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.Gender)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.Gender
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.MaritalStatus)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.MaritalStatus)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.MaritalStatus
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.Ethnicity)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.Ethnicity)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.Ethnicity
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.NameLast)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.NameLast)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.NameLast
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.NameMiddle)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.NameMiddle)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.NameMiddle
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.NameFirst)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.NameFirst)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.NameFirst
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.EmpNumber)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.EmpNumber)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.EmpNumber
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.SSoc)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.SSoc)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.SSoc
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.Location)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.Location)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.Location
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.Department)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.Department)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.Department
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.FullTime)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.FullTime)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.FullTime
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.PayType)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.PayType)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.PayType
        End With
        lstMan.Items.Add(lo_Item)

        ' Termination date, active status and termination type follow the pay items here, while in
        ' the sort combo they come after the codes.
        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.DateTermination)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.DateTermination)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.DateTermination
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.ActiveInactive)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.ActiveInactive)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.ActiveInactive
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.TerminationType)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.TerminationType)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.TerminationType
        End With
        lstMan.Items.Add(lo_Item)
        'codes
        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.JobCode)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.JobCode)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.JobCode
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.WorkCompCode)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.WorkCompCode)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.WorkCompCode
        End With
        lstMan.Items.Add(lo_Item)

        ' The four ACA entries are always added, with no feature check, and none of them is
        ' offered as a sort choice.
        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.AcaStatus)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.AcaStatus)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.AcaStatus
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.AcaCoverage)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.AcaCoverage)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.AcaCoverage
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.AcaYear)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.AcaYear)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.AcaYear
        End With
        lstMan.Items.Add(lo_Item)

        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.AcaPlanType)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.AcaPlanType)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.AcaPlanType
        End With
        lstMan.Items.Add(lo_Item)
        ' Custom labor entries appear only under the ShowsCustom feature, the same gate used for
        ' the sort combo, so the two lists agree on which slots exist.
        If go_Program.Feature(cEnumB.ProgramFeature.ShowsCustom) Then
            ' A clsCoCustom is built for each labor slot to supply both Title and Abbreviation.
            ' The entry's IdItem is the CoLaborCustom value and its family is CustomField,
            ' matching the id and family used for the same slot in the sort combo.
            Dim lo_Custom As clsCoCustom = New clsCoCustom(cEnumB.EmRc.EmLabor, cEnumB.CoLaborCustom.Labor1)

            lo_Item = New clsRpItem
            With lo_Item
                .Title = lo_Custom.Title
                .Abbreviation = lo_Custom.Abbreviation
                .Family = cEnumB.RpItemFamily.CustomField
                .IdItem = cEnumB.CoLaborCustom.Labor1
            End With
            lstMan.Items.Add(lo_Item)

            ' Each later slot assigns a new clsCoCustom instance to lo_Custom, so no title or
            ' abbreviation carries over from the previous slot.
            lo_Custom = New clsCoCustom(cEnumB.EmRc.EmLabor, cEnumB.CoLaborCustom.Labor2)
            lo_Item = New clsRpItem
            With lo_Item
                .Title = lo_Custom.Title
                .Abbreviation = lo_Custom.Abbreviation
                .Family = cEnumB.RpItemFamily.CustomField
                .IdItem = cEnumB.CoLaborCustom.Labor2
            End With
            lstMan.Items.Add(lo_Item)

            lo_Custom = New clsCoCustom(cEnumB.EmRc.EmLabor, cEnumB.CoLaborCustom.Labor3)
            lo_Item = New clsRpItem
            With lo_Item
                .Title = lo_Custom.Title
                .Abbreviation = lo_Custom.Abbreviation
                .Family = cEnumB.RpItemFamily.CustomField
                .IdItem = cEnumB.CoLaborCustom.Labor3
            End With
            lstMan.Items.Add(lo_Item)

            lo_Custom = New clsCoCustom(cEnumB.EmRc.EmLabor, cEnumB.CoLaborCustom.Labor4)
            lo_Item = New clsRpItem
            With lo_Item
                .Title = lo_Custom.Title
                .Abbreviation = lo_Custom.Abbreviation
                .Family = cEnumB.RpItemFamily.CustomField
                .IdItem = cEnumB.CoLaborCustom.Labor4
            End With
            lstMan.Items.Add(lo_Item)

            lo_Custom = New clsCoCustom(cEnumB.EmRc.EmLabor, cEnumB.CoLaborCustom.Division)
            lo_Item = New clsRpItem
            With lo_Item
                .Title = lo_Custom.Title
                .Abbreviation = lo_Custom.Abbreviation
                .Family = cEnumB.RpItemFamily.CustomField
                .IdItem = cEnumB.CoLaborCustom.Division
            End With
            lstMan.Items.Add(lo_Item)

            lo_Custom = New clsCoCustom(cEnumB.EmRc.EmLabor, cEnumB.CoLaborCustom.Category)
            lo_Item = New clsRpItem
            With lo_Item
                .Title = lo_Custom.Title
                .Abbreviation = lo_Custom.Abbreviation
                .Family = cEnumB.RpItemFamily.CustomField
                .IdItem = cEnumB.CoLaborCustom.Category
            End With
            lstMan.Items.Add(lo_Item)

            lo_Custom = New clsCoCustom(cEnumB.EmRc.EmLabor, cEnumB.CoLaborCustom.Union)
            lo_Item = New clsRpItem
            With lo_Item
                .Title = lo_Custom.Title
                .Abbreviation = lo_Custom.Abbreviation
                .Family = cEnumB.RpItemFamily.CustomField
                .IdItem = cEnumB.CoLaborCustom.Union
            End With
            lstMan.Items.Add(lo_Item)

            lo_Custom = New clsCoCustom(cEnumB.EmRc.EmLabor, cEnumB.CoLaborCustom.Shift)
            lo_Item = New clsRpItem
            With lo_Item
                .Title = lo_Custom.Title
                .Abbreviation = lo_Custom.Abbreviation
                .Family = cEnumB.RpItemFamily.CustomField
                .IdItem = cEnumB.CoLaborCustom.Shift
            End With
            lstMan.Items.Add(lo_Item)
        End If
        ' Hours-tracking entries use the same ShowsTrackHours gate as the sort combo and stay in
        ' the RpMngr family.
        If go_Program.Feature(cEnumB.ProgramFeature.ShowsTrackHours) Then

            lo_Item = New clsRpItem
            With lo_Item
                .Title = ManagementItemAsString(cEnumB.RpManagementItem.TrackProjectOne)
                .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.TrackProjectOne)
                .Family = cEnumB.RpItemFamily.RpMngr
                .IdItem = cEnumB.RpManagementItem.TrackProjectOne
            End With
            lstMan.Items.Add(lo_Item)

            lo_Item = New clsRpItem
            With lo_Item
                .Title = ManagementItemAsString(cEnumB.RpManagementItem.TrackNumOne)
                .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.TrackNumOne)
                .Family = cEnumB.RpItemFamily.RpMngr
                .IdItem = cEnumB.RpManagementItem.TrackNumOne
            End With
            lstMan.Items.Add(lo_Item)

            lo_Item = New clsRpItem
            With lo_Item
                .Title = ManagementItemAsString(cEnumB.RpManagementItem.TrackProjectTwo)
                .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.TrackProjectTwo)
                .Family = cEnumB.RpItemFamily.RpMngr
                .IdItem = cEnumB.RpManagementItem.TrackProjectTwo
            End With
            lstMan.Items.Add(lo_Item)

            lo_Item = New clsRpItem
            With lo_Item
                .Title = ManagementItemAsString(cEnumB.RpManagementItem.TrackNumTwo)
                .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.TrackNumTwo)
                .Family = cEnumB.RpItemFamily.RpMngr
                .IdItem = cEnumB.RpManagementItem.TrackNumTwo
            End With
            lstMan.Items.Add(lo_Item)
        End If
        ' DateRehired is added after both feature-gated blocks, so it is always the last
        ' management entry whichever features are on. It is not a sort choice.
        lo_Item = New clsRpItem
        With lo_Item
            .Title = ManagementItemAsString(cEnumB.RpManagementItem.DateRehired)
            .Abbreviation = ManagementAbbreviation(cEnumB.RpManagementItem.DateRehired)
            .Family = cEnumB.RpItemFamily.RpMngr
            .IdItem = cEnumB.RpManagementItem.DateRehired
        End With
        lstMan.Items.Add(lo_Item)
        ' list of companies we are setting up with benefits
        ' over time we may have a list of deduction Items
        ' such as cafeteria plans which we would list in monthly deductions.
        ' the general idea is to allow people to list as many companies
        ' which have benefits for keeping separate benefit information
        ' for that company.

        ' COMPANY INCLUDES (company benefit controls)
        Dim lo_Command As New OleDbCommand
        ' One command object on the shared company connection serves all three queries below; only
        ' its CommandText changes between them. This method never opens, closes or disposes the
        ' connection itself.
        lo_Command.Connection = go_Company.Connection
        ' Enum values are concatenated into the SQL text as their numbers. The query therefore
        ' reads only rows whose Status equals the Active value, in ListPosition order, and that
        ' order becomes the order of lstInc.
        lo_Command.CommandText = "SELECT Id, Title, Abbreviation " & _
            "FROM aCoInc " & _
            "WHERE Status = " & cEnumB.RecStatus.Active & " ORDER BY ListPosition"

        ' Declared outside the Try so the Finally block can still see whichever reader was open
        ' when an error struck.
        Dim lo_Data As OleDbDataReader
        Try
        ' A failure while opening or reading jumps to Finally. Lists already filled keep their
        ' items, and the lists not yet reached keep whatever they held before.
        lo_Data = lo_Command.ExecuteReader()
        ' The list is cleared only after the query has opened successfully, so a failed query
        ' leaves its previous contents in place.
        lstInc.Items.Clear()
        lstInc.DisplayMember = "Title"

        ' Not applies after the comparison, so the test reads Not (Read = False). The loop runs
        ' while Read returns True and ends after the last row. With no rows it ends at once and
        ' leaves the list empty.
        Do While Not lo_Data.Read = False

            lo_Item = New clsRpItem
            ' CType to String throws on a DBNull value, so every active row needs Title and
            ' Abbreviation filled in. Id must also fit in an Int16, or its conversion throws.
            lo_Item.Title = CType(lo_Data.Item("Title"), String)
            lo_Item.Abbreviation = CType(lo_Data.Item("Abbreviation"), String)
            ' The CompanyInclude family marks these ids as coming from aCoInc, so an Id here can
            ' equal a management item id without being the same entry.
            lo_Item.Family = cEnumB.RpItemFamily.CompanyInclude
            lo_Item.IdItem = CType(lo_Data.Item("Id"), Int16)

            lstInc.Items.Add(lo_Item)
        Loop
        ' The reader has to be closed before the next ExecuteReader, because a connection with an
        ' open data reader cannot run another command.
        lo_Data.Close()

        ' COMPANY DEDUCTIONS (company monthly deductions)
        ' note that the only Deductions controls which show up here are deductions
        ' which are "taxable" (like A125 and A401K series) that come off the top
        ' before taxes.
        ' These deductions don't need to fall into Company Includes because
        ' we don't need dollar values for every year for this type of deduction
        ' like we do for long term disability and universal life insurance deductions
        ' (which include company benefits information which is kept for year to year tracking.)
        lo_Command.CommandText = "SELECT Id, Title, Abbreviation " & _
            "FROM aCoDed " & _
            "WHERE Status = " & cEnumB.RecStatus.Active & _
            " AND TaxDed = " & ded2TaxDed.Deduction & _
            " ORDER BY ListPosition"

        ' The same command now runs the deduction query. Rows are kept only if they are active and
        ' their TaxDed column equals ded2TaxDed.Deduction, and they arrive in ListPosition order.
        lo_Data = lo_Command.ExecuteReader()
        lstDed.Items.Clear()
        lstDed.DisplayMember = "Title"


        ' Same loop pattern as for includes, with the same DBNull and Int16 needs on Title,
        ' Abbreviation and Id.
        Do While Not lo_Data.Read = False
            lo_Item = New clsRpItem
            lo_Item.Title = CType(lo_Data.Item("Title"), String)
            lo_Item.Abbreviation = CType(lo_Data.Item("Abbreviation"), String)
            ' CompanyDed tags these ids as deductions, keeping them apart from include and lever
            ' ids that may share numbers.
            lo_Item.Family = cEnumB.RpItemFamily.CompanyDed
            lo_Item.IdItem = CType(lo_Data.Item("Id"), Int16)

            lstDed.Items.Add(lo_Item)
        Loop
        ' Closed before the lever query reuses the command.
        lo_Data.Close()

        ' COMPANY LEVERS (company tax/employee tax levers items)

        lo_Command.CommandText = "SELECT Id, Title, Abbreviation " & _
            "FROM aCoLv " & _
            "WHERE Status = " & cEnumB.RecStatus.Active & _
            " AND RecordType <> " & cEnumB.CoRecordType.TaxLevelIndex & _
            " ORDER BY ListPosition"

        ' Lever query: active rows whose RecordType is anything except TaxLevelIndex, in
        ' ListPosition order.
        lo_Data = lo_Command.ExecuteReader()
        lstLv.Items.Clear()
        lstLv.DisplayMember = "Title"

        Do While Not lo_Data.Read = False
            lo_Item = New clsRpItem
            lo_Item.Title = CType(lo_Data.Item("Title"), String)
            lo_Item.Abbreviation = CType(lo_Data.Item("Abbreviation"), String)
            ' CompanyLv tags lever ids so they stay apart from include and deduction ids with the
            ' same number.
            lo_Item.Family = cEnumB.RpItemFamily.CompanyLv
            lo_Item.IdItem = CType(lo_Data.Item("Id"), Int16)

            lstLv.Items.Add(lo_Item)
        Loop
        ' Closed here on success, so the Finally check finds it closed and does nothing more.
        lo_Data.Close()
        Finally
            ' On an error the reader may still be open. IsNot Nothing covers the case where the
            ' first ExecuteReader failed before any reader was assigned, and IsClosed prevents a
            ' second Close.
            If lo_Data IsNot Nothing AndAlso Not lo_Data.IsClosed Then lo_Data.Close()
            ' Disposing the command releases it but does not close go_Company.Connection, which
            ' other code keeps using.
            lo_Command.Dispose()
        End Try

        ' Runs only after lstMan, lstInc, lstDed and lstLv are all filled and the sort selection
        ' is set; the True argument is passed through as written.
        go_RpController.FillRpItems(True)

        ' mi_MaxIndex is a form-level field. It is set here, before FillDropBoxes, so that method
        ' sees the value 100 when it runs.
        mi_MaxIndex = 100
        ' FillDropBoxes is the last step, after every list and the controller's items are ready.
        ' In the two-column case SetDropBoxes has already run earlier, before any list was filled.
        FillDropBoxes()
    End Sub


End Class
