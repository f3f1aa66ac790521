' Adds printing and company-header support for report classes derived from cRxBase. DoPrint runs
' when the display raises ClickPrint. It shows a print-options dialog, turns the chosen layout
' into three output flags and four offsets, saves the choice, and then calls PrintOnPaper.
' Base_Form_XML_Company adds a Company element with name, address and tax account numbers to the
' report XML, for derived classes to call while building their data.
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing.Printing

Friend MustInherit Class cRxBase_Form
    Inherits cRxBase

    Private Sub DoPrint() Handles bf_Display.ClickPrint
        Dim vo As New frmRxFormPrint
        Dim vi_Opt As Integer

        vo.Text = bs_Title
        ' The saved option 1 preselects pre-addressed and 2 preselects fill-in; any other value,
        ' including the default 0 on first use, preselects the full form.
        vi_Opt = CInt(Me.GetSetting("Print Setup", "Form Option", "0"))

        Select Case vi_Opt
            Case 1
                vo.rdoFillPreAddressed.Checked = True
            Case 2
                vo.rdoFillin.Checked = True
            Case Else
                vo.rdoForm.Checked = True
        End Select

        ' Printing happens only on OK; cancelling leaves the flags, offsets and saved option
        ' unchanged.
        If vo.ShowDialog() = DialogResult.OK Then
            ' Full form generates the form and prints both data parts. Pre-addressed prints only
            ' the other data. Fill-in prints both data parts but does not generate the form.
            If vo.rdoForm.Checked Then
                bb_Form_Generate = True
                bb_Form_PrintLabelData = True
                bb_Form_PrintOtherData = True
                vi_Opt = 0

            ElseIf vo.rdoFillPreAddressed.Checked Then
                bb_Form_Generate = False
                bb_Form_PrintLabelData = False
                bb_Form_PrintOtherData = True
                vi_Opt = 1

            Else
                bb_Form_Generate = False
                bb_Form_PrintLabelData = True
                bb_Form_PrintOtherData = True
                vi_Opt = 2
            End If

            ' Data and form each get their own left-right and up-down offsets, so the data can be
            ' shifted relative to the form; the dialog's Decimal values are narrowed to Single.
            br_OffsetX_Data = CSng(vo.nudDataLR.Value)
            br_OffsetY_Data = CSng(vo.nudDataUD.Value)
            br_OffsetX_Form = CSng(vo.nudFormLR.Value)
            br_OffsetY_Form = CSng(vo.nudFormUD.Value)

            ' The number saved matches the Select Case above, so the next dialog opens on the same
            ' choice.
            Me.SaveSetting("Print Setup", "Form Option", CStr(vi_Opt))

            PrintOnPaper()
        End If

    End Sub

    ''' <summary>
    ''' The element is built in full and then attached to the root of bo_RpXML, so the document must
    ''' already have a document element when this runs.
    ''' </summary>
    Protected Sub Base_Form_XML_Company()
        Dim vb_UseLegalName As Boolean
        Dim vs_Name As String
        Dim vs_DBA As String
        Dim vo_El As Xml.XmlElement
        Dim vo_Elc As Xml.XmlElement

        'Create a new element node.
        vo_El = bo_RpXML.CreateElement("Company")

        ' With the legal-name flag set, Name holds the legal-name setting and DoingBusinessAs
        ' holds the company name; with it unset, Name holds the company name and DoingBusinessAs
        ' stays empty.
        vb_UseLegalName = CBool(go_Company.GetSetting( _
            "Identification", "Use Legal Name", "0"))

        If vb_UseLegalName Then
            vs_Name = go_Company.GetSetting("Identification", "Legal Name", "")
            vs_DBA = go_Company.Name
        Else
            vs_Name = go_Company.Name
            vs_DBA = ""
        End If

        vo_Elc = bo_RpXML.CreateElement("Name")
        vo_Elc.InnerText = vs_Name
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("DoingBusinessAs")
        vo_Elc.InnerText = vs_DBA
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("Street1")
        vo_Elc.InnerText = go_Company.Address.Street1
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("Street2")
        vo_Elc.InnerText = go_Company.Address.Street2
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("City")
        vo_Elc.InnerText = go_Company.Address.City
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("State")
        vo_Elc.InnerText = go_Company.Address.State
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("PostalCode")
        vo_Elc.InnerText = go_Company.Address.PostalCode
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("FEIN")
        vo_Elc.InnerText = go_Company.GetSetting("Federal", "EIN", "")
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("StateAccountUI")
        ' The UI and withholding account numbers are looked up for the report's state, bs_State.
        vo_Elc.InnerText = clsCoState.GetAccountUI(bs_State)
        vo_El.AppendChild(vo_Elc)

        vo_Elc = bo_RpXML.CreateElement("StateAccountWH")
        vo_Elc.InnerText = clsCoState.GetAccountWH(bs_State)
        vo_El.AppendChild(vo_Elc)

        'Add the element to the document.
        bo_RpXML.DocumentElement.AppendChild(vo_El)
    End Sub

End Class
