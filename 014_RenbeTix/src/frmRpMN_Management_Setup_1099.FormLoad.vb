' Loads a 1099 management report setup form. It restyles the two arrow buttons and copies the
' saved settings from go_RpController into the title, button text, active/inactive and column
' controls. It then builds the sort combo and, for the 1099-MISC and 1096 identifiers only, the
' management field list. Three queries on go_Company.Connection fill the company, tax and
' deduction lists, and each reader is closed before the next query runs. After every list is
' filled, it calls FillRpItems and FillDropBoxes, with mi_MaxIndex set just before the last call.
Imports System.Data.OleDb
Imports dzg = DzUtilsNet.DzGeneralB
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cGenB

Partial Public Class frmRpMN_Management_Setup_1099
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs once when the form first loads. Every list is cleared or built from scratch here, so
    ''' the controls hold only what this handler adds plus what FillRpItems and FillDropBoxes do
    ''' afterwards.
    ''' </summary>
    Private Sub frmRpMN_Management_Setup_Load(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' One command object is reused for all three queries. Only its CommandText changes between
        ' them, and its connection stays go_Company.Connection.
        Dim lo_Cmd As OleDbCommand
        ' Reassigned by each ExecuteReader. Each reader is closed before the command is run again.
        Dim lo_Rs As OleDbDataReader

        ' Loop index for finding the saved sort choice in cboSort.
        Dim ln_Ind As Integer


        '™ Adjust transparent color to differ from button color.
        Dim lo_Bmp As New Bitmap(btnLeft.Image)
        ' New Bitmap(btnLeft.Image) makes a separate bitmap. White pixels become transparent only
        ' in that copy, which then replaces the button image.
        lo_Bmp.MakeTransparent(Color.White)
        ' The button now shows the modified copy, not the original image.
        btnLeft.Image = lo_Bmp

        '™ Adjust transparent color to differ from button color.
        lo_Bmp = New Bitmap(btnRight.Image)
        lo_Bmp.MakeTransparent(Color.White)
        ' Same treatment as the left button, reusing the same local variable for the new bitmap.
        btnRight.Image = lo_Bmp


        ' Only these three report identifiers gate the four controls on tech support status. For
        ' any other identifier, the controls keep whatever Enabled state they already had.
        Select Case go_RpController.Identifier
            ''''''''''''''''''''''''''''''''''''''''''''''''' 
            Case RpIdentifier.TaxForms1099MISC, _
                    RpIdentifier.TaxForms1096, _
                    RpIdentifier.TaxForms1099NEC
                ' With TechSupport false, the title, button text and both checkboxes still show
                ' the saved values set below, but the user cannot change them.
                txtTitle.Enabled = go_Program.TechSupport
                txtButton.Enabled = go_Program.TechSupport
                chkActive.Enabled = go_Program.TechSupport
                chkInactive.Enabled = go_Program.TechSupport
                ''''''''''''''''''''''''''''''''''''''''''''''''' 
        End Select

        ' Saved settings are copied into the controls before any list is built, so the controls
        ' show stored values even if later steps add nothing.
        txtTitle.Text = go_RpController.Title
        txtButton.Text = go_RpController.ButtonText
        ' MiscIntA and MiscIntB are assigned straight to Checked. If they hold numbers, VB turns 0
        ' into False and any other value into True.
        chkActive.Checked = go_RpController.MiscIntA
        chkInactive.Checked = go_RpController.MiscIntB

        ' The spinner shows ColumnsPerPage plus one. A stored 1 displays as 2, and a stored 0 as
        ' 1. NumericUpDown throws ArgumentOutOfRangeException if the result falls outside the
        ' control's Minimum to Maximum range.
        nudColumns.Value = go_RpController.ColumnsPerPage + 1

        ' ShiftFixed and SetDropBoxes run only when the spinner reads exactly 2. They run before
        ' any of the item lists below are filled.
        If nudColumns.Value = 2 Then
            ShiftFixed()
            SetDropBoxes()
        End If

        ' The combo shows each cListItem's Display value. Items appear in the order they are
        ' added, and that order also decides the match in the search loop below.
        cboSort.DisplayMember = "Display"

        ' Each entry holds a display string, a numeric id from RpManagementItem and the Management
        ' family. These 31 fixed entries are always added, so the combo is never empty when index
        ' 0 is chosen below.
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.FirstName), RpManagementItem.FirstName, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.MiddleName), RpManagementItem.MiddleName, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.LastName), RpManagementItem.LastName, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.NameSuffix), RpManagementItem.NameSuffix, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.MiddleInitial), RpManagementItem.MiddleInitial, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.City), RpManagementItem.City, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.State), RpManagementItem.State, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.Zip), RpManagementItem.Zip, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.ZipExt), RpManagementItem.ZipExt, RpItemFamily.Management))

        ' Combined address forms follow the single address parts.
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.AddressLine), RpManagementItem.AddressLine, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.AddressCityStateZip), RpManagementItem.AddressCityStateZip, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.AddressCityState), RpManagementItem.AddressCityState, RpItemFamily.Management))

        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.ContactPerson), RpManagementItem.ContactPerson, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.ContactPhone), RpManagementItem.ContactPhone, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.ContactFax), RpManagementItem.ContactFax, RpItemFamily.Management))

        ' Receiver, payer and identification number fields. AddressCountry is added at the end of
        ' this group, not next to the other address items.
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.ReceiverPhone), RpManagementItem.ReceiverPhone, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.ReceiverFax), RpManagementItem.ReceiverFax, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.ReceiverDescriptor), RpManagementItem.ReceiverDescriptor, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.PayerId), RpManagementItem.PayerId, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.ReceiverName), RpManagementItem.ReceiverName, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.Ein), RpManagementItem.Ein, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.Soc), RpManagementItem.Soc, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.Tid), RpManagementItem.Tid, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.AddressCountry), RpManagementItem.AddressCountry, RpItemFamily.Management))

        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.FfiNumber), RpManagementItem.FfiNumber, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.FfiType), RpManagementItem.FfiType, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.FfiName), RpManagementItem.FfiName, RpItemFamily.Management))

        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.FileEquipment), RpManagementItem.FileEquipment, RpItemFamily.Management))


        ' These three are added after FileEquipment, so they sit at the end of the fixed entries.
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.FfiTotalNumber), RpManagementItem.FfiTotalNumber, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.ContactLastName), RpManagementItem.ContactLastName, RpItemFamily.Management))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.ContactFirstName), RpManagementItem.ContactFirstName, RpItemFamily.Management))

        ' With editable custom fields on, eight custom entries follow. Their ids are the slot
        ' numbers 0 to 7 in the Custom family, and their titles come from clsCoCustom.GetTitle for
        ' the TaxForms record.
        If go_Program.Feature(ProgramFeature.EditableCustomFields) Then
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(EmRc.TaxForms, 0), 0, RpItemFamily.Custom))
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(EmRc.TaxForms, 1), 1, RpItemFamily.Custom))
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(EmRc.TaxForms, 2), 2, RpItemFamily.Custom))
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(EmRc.TaxForms, 3), 3, RpItemFamily.Custom))
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(EmRc.TaxForms, 4), 4, RpItemFamily.Custom))
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(EmRc.TaxForms, 5), 5, RpItemFamily.Custom))
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(EmRc.TaxForms, 6), 6, RpItemFamily.Custom))
            cboSort.Items.Add(New cListItem(clsCoCustom.GetTitle(EmRc.TaxForms, 7), 7, RpItemFamily.Custom))
        End If

        ' County code entries appear only when the TaxesCcDa feature is on. They use Management
        ' family ids like the fixed entries.
        If go_Program.Feature(ProgramFeature.TaxesCcDa) Then
            cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.CountyCodeOne), RpManagementItem.CountyCodeOne, RpItemFamily.Management))
            cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.CountyCodeTwo), RpManagementItem.CountyCodeTwo, RpItemFamily.Management))
            cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.CountyCodeThree), RpManagementItem.CountyCodeThree, RpItemFamily.Management))
            cboSort.Items.Add(New cListItem(ManagementItemAsString(RpManagementItem.CountyCodeFour), RpManagementItem.CountyCodeFour, RpItemFamily.Management))
        End If

        ' Restores the saved sort by matching MiscIntC against each entry's Id only; the family is
        ' not compared. The first entry in list order with that Id is selected and the loop stops.
        ' A management id and a custom slot number with the same value therefore resolve to
        ' whichever was added first.
        For ln_Ind = 0 To cboSort.Items.Count - 1
            If CType(cboSort.Items(ln_Ind), cListItem).Id = go_RpController.MiscIntC Then
                cboSort.SelectedIndex = ln_Ind
                Exit For
            End If
        Next ln_Ind

        ' No match leaves SelectedIndex at -1. This happens, for example, when MiscIntC holds a
        ' county code id but TaxesCcDa is now off, and the first entry (FirstName) is then
        ' selected.
        If cboSort.SelectedIndex = -1 Then cboSort.SelectedIndex = 0

        ' Cleared before filling, so an identifier that reaches Case Else ends with an empty,
        ' disabled list.
        lstMan.Items.Clear()
        ' The list box shows each clsRpItem's Title.
        lstMan.DisplayMember = "Title"

        ' Management items are offered only for 1099-MISC and 1096. 1099-NEC, although it is in
        ' the tech support group above, falls to Case Else here and gets a disabled empty list.
        Select Case go_RpController.Identifier
            ''''''''''''''''''''''''''''''''''''''''''''''''' 
            Case RpIdentifier.TaxForms1099MISC, _
                    RpIdentifier.TaxForms1096


                ' Enabled explicitly because the only other path through this Select disables both
                ' controls.
                lblMan.Enabled = True
                lstMan.Enabled = True

                ' One variable is reused. Each block assigns a new clsRpItem before setting
                ' fields, so items already added are not changed by later blocks.
                Dim lo_Item As clsRpItem

                ' The combined name item uses RpManagementItem.Name and is placed first. Unlike
                ' the sort combo, this list offers it.
                lo_Item = New clsRpItem
                lo_Item.Title = "Full Name"  'This has to be here otheriwise this item will not be printed on Misc/Txt report
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.Name)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.Name
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.FirstName)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.FirstName)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.FirstName
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.MiddleName)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.MiddleName)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.MiddleName
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.LastName)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.LastName)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.LastName
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.NameSuffix)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.NameSuffix)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.NameSuffix
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.MiddleInitial)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.MiddleInitial)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.MiddleInitial
                lstMan.Items.Add(lo_Item)


                ' The two address lines and the combined address use fixed titles rather than
                ' ManagementItemAsString. Their abbreviations still come from
                ' ManagementAbbreviation.
                lo_Item = New clsRpItem
                lo_Item.Title = "Address Line One"
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.AddressLine1)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.AddressLine1
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = "Address Line Two"
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.AddressLine2)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.AddressLine2
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = "Address Combined"
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.AddressCombined)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.AddressCombined
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.City)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.City)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.City
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.State)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.State)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.State
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.Zip)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.Zip)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.Zip
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.ZipExt)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.ZipExt)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.ZipExt
                lstMan.Items.Add(lo_Item)

                '''''''''''''''''''''''

                lo_Item = New clsRpItem
                ' Combined address forms. Unlike the sort combo, AddressCountry is placed with the
                ' other address items here.
                lo_Item.Title = ManagementItemAsString(RpManagementItem.AddressLine)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.AddressLine)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.AddressLine
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.AddressCityStateZip)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.AddressCityStateZip)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.AddressCityStateZip
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.AddressCountry)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.AddressCountry)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.AddressCountry
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.AddressCityState)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.AddressCityState)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.AddressCityState
                lstMan.Items.Add(lo_Item)
                '''''''''''''''''''''''

                lo_Item = New clsRpItem
                ' Contact group. ContactEmail appears here but is not offered as a sort choice in
                ' cboSort.
                lo_Item.Title = ManagementItemAsString(RpManagementItem.ContactPerson)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.ContactPerson)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.ContactPerson
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.ContactFax)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.ContactFax)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.ContactFax
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.ContactPhone)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.ContactPhone)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.ContactPhone
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.ContactEmail)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.ContactEmail)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.ContactEmail
                lstMan.Items.Add(lo_Item)

                '''''''''''''''''''''''''''''''''''''''''''''''''''''

                lo_Item = New clsRpItem
                ' Receiver and payer identification fields, added in a different order than in the
                ' sort combo.
                lo_Item.Title = ManagementItemAsString(RpManagementItem.ReceiverPhone)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.ReceiverPhone)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.ReceiverPhone
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.ReceiverFax)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.ReceiverFax)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.ReceiverFax
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.PayerId)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.PayerId)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.PayerId
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.ReceiverName)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.ReceiverName)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.ReceiverName
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.ReceiverDescriptor)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.ReceiverDescriptor)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.ReceiverDescriptor
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.Ein)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.Ein)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.Ein
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.Soc)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.Soc)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.Soc
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.Tid)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.Tid)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.Tid
                lstMan.Items.Add(lo_Item)

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                lo_Item = New clsRpItem
                ' The four Ffi fields stay together here, while the sort combo puts FfiTotalNumber
                ' later.
                lo_Item.Title = ManagementItemAsString(RpManagementItem.FfiNumber)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.FfiNumber)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.FfiNumber
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.FfiType)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.FfiType)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.FfiType
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.FfiName)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.FfiName)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.FfiName
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.FfiTotalNumber)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.FfiTotalNumber)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.FfiTotalNumber
                lstMan.Items.Add(lo_Item)

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                lo_Item = New clsRpItem
                ' Contact name parts and FileEquipment close the fixed part of the list. Up to
                ' this point there are 36 items in every case.
                lo_Item.Title = ManagementItemAsString(RpManagementItem.ContactLastName)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.ContactLastName)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.ContactLastName
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.ContactFirstName)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.ContactFirstName)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.ContactFirstName
                lstMan.Items.Add(lo_Item)

                lo_Item = New clsRpItem
                lo_Item.Title = ManagementItemAsString(RpManagementItem.FileEquipment)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.FileEquipment)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.FileEquipment
                lstMan.Items.Add(lo_Item)

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                If go_Program.Feature(ProgramFeature.EditableCustomFields) Then

                    ' A fresh clsCoCustom is built for each slot of the TaxForms record. The
                    ' item's Title and Abbreviation come from that object, not from the management
                    ' helpers.
                    Dim lo_CoCustom As clsCoCustom

                    ' Slot 0. IdItem holds the slot number itself, and the Custom family keeps it
                    ' apart from the management item that shares the same numeric id.
                    lo_CoCustom = New clsCoCustom(EmRc.TaxForms, 0)
                    lo_Item = New clsRpItem
                    lo_Item.Title = lo_CoCustom.Title
                    lo_Item.Abbreviation = lo_CoCustom.Abbreviation
                    lo_Item.Family = RpItemFamily.Custom
                    lo_Item.IdItem = 0
                    lstMan.Items.Add(lo_Item)

                    lo_CoCustom = New clsCoCustom(EmRc.TaxForms, 1)
                    lo_Item = New clsRpItem
                    lo_Item.Title = lo_CoCustom.Title
                    lo_Item.Abbreviation = lo_CoCustom.Abbreviation
                    lo_Item.Family = RpItemFamily.Custom
                    lo_Item.IdItem = 1
                    lstMan.Items.Add(lo_Item)

                    lo_CoCustom = New clsCoCustom(EmRc.TaxForms, 2)
                    lo_Item = New clsRpItem
                    lo_Item.Title = lo_CoCustom.Title
                    lo_Item.Abbreviation = lo_CoCustom.Abbreviation
                    lo_Item.Family = RpItemFamily.Custom
                    lo_Item.IdItem = 2
                    lstMan.Items.Add(lo_Item)

                    lo_CoCustom = New clsCoCustom(EmRc.TaxForms, 3)
                    lo_Item = New clsRpItem
                    lo_Item.Title = lo_CoCustom.Title
                    lo_Item.Abbreviation = lo_CoCustom.Abbreviation
                    lo_Item.Family = RpItemFamily.Custom
                    lo_Item.IdItem = 3
                    lstMan.Items.Add(lo_Item)

                    lo_CoCustom = New clsCoCustom(EmRc.TaxForms, 4)
                    lo_Item = New clsRpItem
                    lo_Item.Title = lo_CoCustom.Title
                    lo_Item.Abbreviation = lo_CoCustom.Abbreviation
                    lo_Item.Family = RpItemFamily.Custom
                    lo_Item.IdItem = 4
                    lstMan.Items.Add(lo_Item)

                    lo_CoCustom = New clsCoCustom(EmRc.TaxForms, 5)
                    lo_Item = New clsRpItem
                    lo_Item.Title = lo_CoCustom.Title
                    lo_Item.Abbreviation = lo_CoCustom.Abbreviation
                    lo_Item.Family = RpItemFamily.Custom
                    lo_Item.IdItem = 5
                    lstMan.Items.Add(lo_Item)

                    lo_CoCustom = New clsCoCustom(EmRc.TaxForms, 6)
                    lo_Item = New clsRpItem
                    lo_Item.Title = lo_CoCustom.Title
                    lo_Item.Abbreviation = lo_CoCustom.Abbreviation
                    lo_Item.Family = RpItemFamily.Custom
                    lo_Item.IdItem = 6
                    lstMan.Items.Add(lo_Item)

                    lo_CoCustom = New clsCoCustom(EmRc.TaxForms, 7)
                    lo_Item = New clsRpItem
                    lo_Item.Title = lo_CoCustom.Title
                    lo_Item.Abbreviation = lo_CoCustom.Abbreviation
                    lo_Item.Family = RpItemFamily.Custom
                    lo_Item.IdItem = 7
                    lstMan.Items.Add(lo_Item)

                End If
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                If go_Program.Feature(ProgramFeature.TaxesCcDa) Then

                    ' County code items, added only when TaxesCcDa is on. They come after the
                    ' custom slots when both features are enabled.
                    lo_Item = New clsRpItem
                    lo_Item.Title = ManagementItemAsString(RpManagementItem.CountyCodeOne)
                    lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.CountyCodeOne)
                    lo_Item.Family = RpItemFamily.Management
                    lo_Item.IdItem = RpManagementItem.CountyCodeOne
                    lstMan.Items.Add(lo_Item)

                    lo_Item = New clsRpItem
                    lo_Item.Title = ManagementItemAsString(RpManagementItem.CountyCodeTwo)
                    lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.CountyCodeTwo)
                    lo_Item.Family = RpItemFamily.Management
                    lo_Item.IdItem = RpManagementItem.CountyCodeTwo
                    lstMan.Items.Add(lo_Item)

                    lo_Item = New clsRpItem
                    lo_Item.Title = ManagementItemAsString(RpManagementItem.CountyCodeThree)
                    lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.CountyCodeThree)
                    lo_Item.Family = RpItemFamily.Management
                    lo_Item.IdItem = RpManagementItem.CountyCodeThree
                    lstMan.Items.Add(lo_Item)

                    lo_Item = New clsRpItem
                    lo_Item.Title = ManagementItemAsString(RpManagementItem.CountyCodeFour)
                    lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.CountyCodeFour)
                    lo_Item.Family = RpItemFamily.Management
                    lo_Item.IdItem = RpManagementItem.CountyCodeFour
                    lstMan.Items.Add(lo_Item)

                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                lo_Item = New clsRpItem
                ' CoCode is always added last, so its index depends on the features. It is index
                ' 36 with neither feature, 44 with custom fields only, and 48 with both.
                lo_Item.Title = ManagementItemAsString(RpManagementItem.CoCode)
                lo_Item.Abbreviation = ManagementAbbreviation(RpManagementItem.CoCode)
                lo_Item.Family = RpItemFamily.Management
                lo_Item.IdItem = RpManagementItem.CoCode
                lstMan.Items.Add(lo_Item)

                ''''''''''''''''''''''''''''''''''''''''''''
            Case Else
                ''''''''''''''''''''''''''''''''''''''''''''

                lblMan.Enabled = False
                ' Any identifier other than 1099-MISC and 1096 leaves lstMan empty and greyed out
                ' along with its label.
                lstMan.Enabled = False

        End Select

        ' The command runs on the company connection. ExecuteReader needs that connection to be
        ' open already.
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection

        ' Lists active company items in their configured ListPosition order. The enum value is
        ' concatenated into the SQL as its numeric value, not passed as a parameter.
        lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation " _
                           & "FROM aCoCmp " _
                           & "WHERE Status = " & EmYnCoCmp.Active & " " _
                           & "ORDER BY ListPosition"
        ' The query runs before the list is cleared. If it throws, the list keeps its designer
        ' contents.
        lo_Rs = lo_Cmd.ExecuteReader
        lstCmp.Items.Clear()
        lstCmp.DisplayMember = "Title"


        While lo_Rs.Read
            Dim lo_Item As New clsRpItem
            ' Title and Abbreviation are cast straight to String, so a NULL (DBNull) in either
            ' column throws InvalidCastException and stops the load.
            lo_Item.Title = CType(lo_Rs("Title"), String)
            lo_Item.Abbreviation = CType(lo_Rs("Abbreviation"), String)
            ' The Company family keeps these ids apart from tax, deduction and management ids that
            ' may share the same number.
            lo_Item.Family = RpItemFamily.Company
            ' Id is narrowed to Short. A stored value outside -32768 to 32767 throws
            ' OverflowException.
            lo_Item.IdItem = CType(lo_Rs("Id"), Short)

            lstCmp.Items.Add(lo_Item)
        End While
        ' Closed before the same command object is reused for the tax query.
        lo_Rs.Close()

        ' Same table shape as the company query. Only active rows whose TaxDed equals the Tax
        ' value are returned, in ListPosition order.
        lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation " _
                           & "FROM aCoTax " _
                           & "WHERE Status = " & EmYnCoTax.Active & " " _
                           & "AND TaxDed = " & EmTaxDed.Tax & " " _
                           & "ORDER BY ListPosition"
        ' The earlier reader is closed, so the command can run again with the new text.
        lo_Rs = lo_Cmd.ExecuteReader
        lstTax.Items.Clear()
        lstTax.DisplayMember = "Title"


        ' Each tax row becomes one item with family Tax1099.
        While lo_Rs.Read
            Dim lo_Item As New clsRpItem
            lo_Item.Title = CType(lo_Rs("Title"), String)
            lo_Item.Abbreviation = CType(lo_Rs("Abbreviation"), String)
            lo_Item.Family = RpItemFamily.Tax1099
            ' The same Short narrowing as for companies applies to tax ids.
            lo_Item.IdItem = CType(lo_Rs("Id"), Short)

            lstTax.Items.Add(lo_Item)
        End While
        ' Closed before the deduction query reuses the command.
        lo_Rs.Close()

        ' This is the same table with TaxDed set to employee deductions. Each row must get family
        ' Deduction1099 so it is not confused with a tax that has the same Id.
        lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation " _
                           & "FROM aCoTax " _
                           & "WHERE Status = " & EmYnCoTax.Active & " " _
                           & "AND TaxDed = " & EmTaxDed.ee_Ded & " " _
                           & "ORDER BY ListPosition"
        ' Runs the deduction query on the same command and connection as the tax query.
        lo_Rs = lo_Cmd.ExecuteReader
        lstDed.Items.Clear()
        lstDed.DisplayMember = "Title"


        ' Each deduction row becomes one item with family Deduction1099.
        While lo_Rs.Read
            Dim lo_Item As New clsRpItem
            lo_Item.Title = CType(lo_Rs("Title"), String)
            lo_Item.Abbreviation = CType(lo_Rs("Abbreviation"), String)
            lo_Item.Family = RpItemFamily.Deduction1099
            lo_Item.IdItem = CType(lo_Rs("Id"), Short)

            ' Deductions go to lstDed only, even though they come from the same table as the
            ' taxes.
            lstDed.Items.Add(lo_Item)
        End While
        ' The last reader is closed before the shared helpers below run.
        lo_Rs.Close()

        ' Called only after lstMan, lstCmp, lstTax and lstDed are all filled. Moving it earlier
        ' would run it while those lists are still empty or just cleared.
        go_RpController.FillRpItems(True)

        ' Form-level field shared with the other parts of this partial class. It is set here so
        ' FillDropBoxes, called next, sees it.
        mi_MaxIndex = 100

        ' Runs last, after the saved settings, every item list and FillRpItems are in place.
        FillDropBoxes()

    End Sub


End Class
