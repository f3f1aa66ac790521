' Adds one row to the aCoDpoLine table for a given line anchor and links it to a parent section
' through the id that Find_IdCoDpo returns. FillCoDpoLine works in two passes over the same anchor
' value. The first pass chooses which DpoAnchor section to look up, keyed by the literal "**" or
' by as_TaxState. The second pass sets the row's title, flags, list position and anchor. The row
' is then inserted through an OleDbDataAdapter whose INSERT comes from an OleDbCommandBuilder
' built over a SELECT of the whole table. Any failure is shown in a message box and rethrown.
Imports RenbeTix.Support
Imports System.Data.OleDb

Partial Public Class cDbCompany


    ''' <summary>
    ''' Inserts a single deposit line for ae_Anchor, placed under the section that the anchor and
    ''' as_TaxState select. Each call adds exactly one row, so running it twice with the same
    ''' arguments gives two rows. No check for an existing line is made here. For state-dependent
    ''' anchors, as_TaxState supplies both the lookup key and the title prefix. For anchors routed
    ''' with "**", it is not used in the lookup.
    ''' </summary>
    Private Shared Sub FillCoDpoLine(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DpoLineAnchor, ByVal as_TaxState As String)
        ' Holds the parent section id for the new row. As a VB Integer it starts at 0 and keeps
        ' that value if ae_Anchor matches none of the cases below.
        Dim l_IdCoDpo As Integer

        ' First pass: maps the line anchor to a section kind and a lookup key. Nationwide sections
        ' are looked up with "**", and state sections with as_TaxState.
        Select Case ae_Anchor

            ' The grand-totals line is attached to the TotalDeposits section, looked up with "**"
            ' rather than with a state.
            Case cEnum.DpoLineAnchor.NoAnchor
                'Grand Totals
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.TotalDeposits, "**")

            ' All four federal lines share one Federal section, so they appear together. Their
            ' ListPosition values, set further down, order them within it.
            Case cEnum.DpoLineAnchor.FedFederalIncomeTax, _
                 cEnum.DpoLineAnchor.FedSocialSecurityTax, _
                 cEnum.DpoLineAnchor.FedMedicareTax, _
                 cEnum.DpoLineAnchor.FedCreditForOverpayment
                ' The state argument is ignored for federal lines, and "**" is passed in its
                ' place.
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.Federal, "**")

            ' Both FUTA lines share the FUTA section, looked up with "**".
            Case cEnum.DpoLineAnchor.FutaFUTA, _
                 cEnum.DpoLineAnchor.FutaCreditForOverpayment
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.FUTA, "**")

            ' The five state-tax lines are grouped here because their section depends on which
            ' state as_TaxState names.
            Case cEnum.DpoLineAnchor.StateTaxIncomeTax, _
                 cEnum.DpoLineAnchor.StateTaxInterest, _
                 cEnum.DpoLineAnchor.StateTaxPenalty, _
                cEnum.DpoLineAnchor.StateTaxCredits, _
                cEnum.DpoLineAnchor.StateTaxDueFromPreviousPeriod
                ' This string match on as_TaxState is case-sensitive unless the project compiles
                ' with Option Compare Text. Under the default binary comparison, "ca" falls to
                ' Case Else and goes to the StateTax section rather than State.
                Select Case as_TaxState
                    ' For these four states the state-tax lines go to the combined State section.
                    ' For example, as_TaxState "OR" with StateTaxIncomeTax looks up (State, "OR").
                    Case "CA", "MT", "NJ", "OR"
                        l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.State, as_TaxState)
                    ' For "WA" the state-tax lines go to the WA_WorkBenefit section, the same
                    ' section that WA_IF uses below.
                    Case "WA"
                        l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.WA_WorkBenefit, as_TaxState)
                    ' Every other state uses its own StateTax section. For example, "TX" with
                    ' StateTaxPenalty looks up (StateTax, "TX").
                    Case Else
                        l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.StateTax, as_TaxState)
                End Select

            ' The five unemployment lines are grouped the same way as the state-tax lines, again
            ' by as_TaxState.
            Case cEnum.DpoLineAnchor.UITax, _
                cEnum.DpoLineAnchor.UIInterest, _
                cEnum.DpoLineAnchor.UIPenalty, _
                cEnum.DpoLineAnchor.UICredits, _
                cEnum.DpoLineAnchor.UIDueFromPreviousPeriod
                ' CA, MT, NJ and OR send their unemployment lines to the same State section as
                ' their state-tax lines. In those four states both sets of lines therefore appear
                ' in one section.
                Select Case as_TaxState
                    Case "CA", "MT", "NJ", "OR"
                        l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.State, as_TaxState)
                    ' All other states, WA included, use the UnemploymentInsurance section. For
                    ' example, "TX" with UITax looks up (UnemploymentInsurance, "TX").
                    Case Else
                        l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
                End Select

            ' Lines in the OtherFederal section are looked up with "**", like the regular federal
            ' ones.
            Case cEnum.DpoLineAnchor.OtherFederalIncomeTax
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.OtherFederal, "**")

            ' Unlike OtherFederal, the OtherState section is keyed by as_TaxState.
            Case cEnum.DpoLineAnchor.OtherStateIncomeTax
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.OtherState, as_TaxState)

            ' Foreign tax is treated as a nationwide section and looked up with "**".
            Case cEnum.DpoLineAnchor.ForeignTax
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.ForeignTax, "**")

            ' For the anchors from here to the end of the Select, the section kind is fixed by the
            ' anchor. The state key still comes from as_TaxState, not from the anchor itself. The
            ' line therefore lands under whichever state the caller passes, while its title below
            ' stays fixed.
            Case cEnum.DpoLineAnchor.AL_ESA
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            Case cEnum.DpoLineAnchor.AZ_JTT
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            ' CA_SDI and CA_ETT join the State section, alongside the CA state-tax and
            ' unemployment lines routed there above.
            Case cEnum.DpoLineAnchor.CA_SDI, cEnum.DpoLineAnchor.CA_ETT
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.State, as_TaxState)
            Case cEnum.DpoLineAnchor.DC_AA
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            Case cEnum.DpoLineAnchor.GA_AA
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            Case cEnum.DpoLineAnchor.HI_ET
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            Case cEnum.DpoLineAnchor.IA_RS
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            Case cEnum.DpoLineAnchor.IA_SS
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            ' IN_CT is the only anchor that uses the CountyTax section.
            Case cEnum.DpoLineAnchor.IN_CT
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.CountyTax, as_TaxState)
            ' MA_MH is the only anchor that uses the TaxDeposits2 section, so it sits apart from
            ' MA_WT, which goes to UnemploymentInsurance.
            Case cEnum.DpoLineAnchor.MA_MH
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.TaxDeposits2, as_TaxState)
            Case cEnum.DpoLineAnchor.MA_WT
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            Case cEnum.DpoLineAnchor.MN_WA
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            ' MT_AF goes to the State section, where MT's state-tax and unemployment lines also
            ' sit.
            Case cEnum.DpoLineAnchor.MT_AF
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.State, as_TaxState)
            Case cEnum.DpoLineAnchor.NH_AC
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            Case cEnum.DpoLineAnchor.NV_CE
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            ' NV_MBT goes to the State section, while NV_CE above goes to UnemploymentInsurance,
            ' so the two lines land in different sections.
            Case cEnum.DpoLineAnchor.NV_MBT
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.State, as_TaxState)
            ' NJ_SD joins the State section used by NJ's state-tax and unemployment lines.
            Case cEnum.DpoLineAnchor.NJ_SD
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.State, as_TaxState)
            Case cEnum.DpoLineAnchor.NY_RS
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            ' All three OR lines join the State section that also holds OR's state-tax and
            ' unemployment lines.
            Case cEnum.DpoLineAnchor.OR_BF, cEnum.DpoLineAnchor.OR_TM, cEnum.DpoLineAnchor.OR_LC
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.State, as_TaxState)
            ' MR_RT is the only anchor that uses the LocalTax section. It is still keyed by
            ' as_TaxState.
            Case cEnum.DpoLineAnchor.MR_RT
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.LocalTax, as_TaxState)
            Case cEnum.DpoLineAnchor.PR_SA
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            ' PR_DT goes to the Disability section, while PR_SA above goes to
            ' UnemploymentInsurance.
            Case cEnum.DpoLineAnchor.PR_DT
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.Disability, as_TaxState)
            ' Both RI anchors share the UnemploymentInsurance section with RI's UI lines.
            Case cEnum.DpoLineAnchor.RI_DT, cEnum.DpoLineAnchor.RI_JD
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            Case cEnum.DpoLineAnchor.SC_CA
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            Case cEnum.DpoLineAnchor.SD_IF
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            Case cEnum.DpoLineAnchor.TN_JS
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            Case cEnum.DpoLineAnchor.TX_ET, cEnum.DpoLineAnchor.TX_UO
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            ' WA_FT goes to UnemploymentInsurance, which is where WA's UI lines also go because WA
            ' reaches Case Else in the UI branch.
            Case cEnum.DpoLineAnchor.WA_FT
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.UnemploymentInsurance, as_TaxState)
            ' WA_IF goes to WA_WorkBenefit, the same section that WA's state-tax lines use.
            Case cEnum.DpoLineAnchor.WA_IF
                l_IdCoDpo = Find_IdCoDpo(ao_CNN, cEnum.DpoAnchor.WA_WorkBenefit, as_TaxState)
        End Select


        ' The adapter, command builder and table exist only for this one insert and are created
        ' fresh on each call.
        Dim lo_DA As OleDbDataAdapter
        Dim lo_CB As OleDbCommandBuilder
        Dim lo_DT As DataTable
        Dim lo_DR As DataRow
        Try
            lo_DA = New OleDbDataAdapter
            ' Selecting every column gives the DataTable the full aCoDpoLine schema that NewRow
            ' needs. The command builder also derives its INSERT from this SELECT.
            lo_DA.SelectCommand = New OleDbCommand("SELECT * FROM aCoDpoLine", ao_CNN)
            ' Building the command builder over the adapter lets Update generate an INSERT for
            ' added rows. It has to exist before Update is called.
            lo_CB = New OleDbCommandBuilder(lo_DA)
            lo_DT = New DataTable
            ' Fill loads the existing rows as well as the columns. Those rows are marked
            ' Unchanged, so the later Update sends only the new row. If ao_CNN is closed, the
            ' adapter opens it for this call and closes it again.
            lo_DA.Fill(lo_DT)

            ' NewRow gives a detached row with the table's columns. Any column not assigned below
            ' keeps its default value.
            lo_DR = lo_DT.NewRow
            ' Second pass: fills the row for the same anchor. Each anchor handled in the first
            ' Select needs a matching case here, and the reverse holds too, or the row is saved
            ' without its fields.
            Select Case ae_Anchor

                ' The grand-totals row is the only one given RecordType Information; every other
                ' case sets Detail. Its title is the literal "<None>". It is not reported when
                ' zero, and it has ListPosition 0.
                Case cEnum.DpoLineAnchor.NoAnchor
                    'Grand Totals
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Information
                    lo_DR("Title") = "<None>"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = False
                    lo_DR("ListPosition") = 0
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.NoAnchor


                ' Federal lines are numbered 1, 2, 3 and then 5 for the overpayment credit, so
                ' position 4 is not assigned by this routine.
                Case cEnum.DpoLineAnchor.FedFederalIncomeTax
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "Federal Income Tax Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 1
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.FedFederalIncomeTax
                Case cEnum.DpoLineAnchor.FedSocialSecurityTax
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "Social Security Tax Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 2
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.FedSocialSecurityTax
                Case cEnum.DpoLineAnchor.FedMedicareTax
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "Medicare Tax Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.FedMedicareTax
                ' The overpayment credit is the federal line with IsRefund True and ReportIfZero
                ' False, so unlike the deposit lines it is not reported at zero.
                Case cEnum.DpoLineAnchor.FedCreditForOverpayment
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "Credit for Overpayment"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = True
                    lo_DR("ReportIfZero") = False
                    lo_DR("ListPosition") = 5
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.FedCreditForOverpayment
                    '-------------------------------------------------------------------------
                Case cEnum.DpoLineAnchor.FutaFUTA
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "FUTA Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 1
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.FutaFUTA
                Case cEnum.DpoLineAnchor.FutaCreditForOverpayment
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "Credit for Overpayment"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = True
                    lo_DR("ReportIfZero") = False
                    lo_DR("ListPosition") = 2
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.FutaCreditForOverpayment
                    '-------------------------------------------------------------------------
                Case cEnum.DpoLineAnchor.StateTaxIncomeTax
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = as_TaxState & " Income Tax Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 1
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.StateTaxIncomeTax
                ' Interest, penalty and due-from-previous-period lines set ApplyToLiability False
                ' and ReportIfZero False. The credit line keeps ApplyToLiability True.
                Case cEnum.DpoLineAnchor.StateTaxInterest
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    ' Only MT gets a " WH" tag. MT's state-tax and UI lines share the State
                    ' section, so without it both would produce titles such as "MT Interest". For
                    ' example, "MT" gives "MT WH Interest" and "NY" gives "NY Interest".
                    Select Case as_TaxState
                        Case "MT"
                            lo_DR("Title") = as_TaxState & " WH Interest"
                        Case Else
                            lo_DR("Title") = as_TaxState & " Interest"
                    End Select
                    lo_DR("ApplyToLiability") = False
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = False
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.StateTaxInterest
                ' Position 4 follows interest at 3. MT again gets the " WH" tag, giving "MT WH
                ' Penalty".
                Case cEnum.DpoLineAnchor.StateTaxPenalty
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    Select Case as_TaxState
                        Case "MT"
                            lo_DR("Title") = as_TaxState & " WH Penalty"
                        Case Else
                            lo_DR("Title") = as_TaxState & " Penalty"
                    End Select
                    lo_DR("ApplyToLiability") = False
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = False
                    lo_DR("ListPosition") = 4
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.StateTaxPenalty
                ' Credits are the state-tax line with IsRefund True. They also stay applied to the
                ' liability.
                Case cEnum.DpoLineAnchor.StateTaxCredits
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    Select Case as_TaxState
                        Case "MT"
                            lo_DR("Title") = as_TaxState & " WH Credit"
                        Case Else
                            lo_DR("Title") = as_TaxState & " Credit"
                    End Select
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = True
                    lo_DR("ReportIfZero") = False
                    lo_DR("ListPosition") = 5
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.StateTaxCredits
                ' Position 6 is the last state-tax line. It is not applied to the liability and is
                ' hidden when zero.
                Case cEnum.DpoLineAnchor.StateTaxDueFromPreviousPeriod
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    Select Case as_TaxState
                        Case "MT"
                            lo_DR("Title") = as_TaxState & " WH Due from Previous Period"
                        Case Else
                            lo_DR("Title") = as_TaxState & " Due from Previous Period"
                    End Select
                    lo_DR("ApplyToLiability") = False
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = False
                    lo_DR("ListPosition") = 6
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.StateTaxDueFromPreviousPeriod
                    '-------------------------------------------------------------------------
                Case cEnum.DpoLineAnchor.UITax
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    Select Case as_TaxState
                        Case "RI"
                            lo_DR("Title") = as_TaxState & " Employment Sec Deposits"
                        Case Else
                            lo_DR("Title") = as_TaxState & " Unemployment Ins Deposits"
                    End Select
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 2
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.UITax
                Case cEnum.DpoLineAnchor.UIInterest
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    ' MT gets a " UI" tag here to match the " WH" tag on its state-tax interest
                    ' line. For example, "MT" gives "MT UI Interest".
                    Select Case as_TaxState
                        Case "MT"
                            lo_DR("Title") = as_TaxState & " UI Interest"
                        Case Else
                            lo_DR("Title") = as_TaxState & " Interest"
                    End Select
                    lo_DR("ApplyToLiability") = False
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = False
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.UIInterest
                ' The penalty line mirrors the state-tax penalty: position 4, not applied to the
                ' liability, and tagged " UI" for MT.
                Case cEnum.DpoLineAnchor.UIPenalty
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    Select Case as_TaxState
                        Case "MT"
                            lo_DR("Title") = as_TaxState & " UI Penalty"
                        Case Else
                            lo_DR("Title") = as_TaxState & " Penalty"
                    End Select
                    lo_DR("ApplyToLiability") = False
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = False
                    lo_DR("ListPosition") = 4
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.UIPenalty
                ' The UI credit matches the state-tax credit: IsRefund True, ApplyToLiability
                ' True, position 5.
                Case cEnum.DpoLineAnchor.UICredits
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    Select Case as_TaxState
                        Case "MT"
                            lo_DR("Title") = as_TaxState & " UI Credit"
                        Case Else
                            lo_DR("Title") = as_TaxState & " Credit"
                    End Select
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = True
                    lo_DR("ReportIfZero") = False
                    lo_DR("ListPosition") = 5
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.UICredits
                ' The UI due-from-previous-period line takes position 6 and carries the same flags
                ' as its state-tax counterpart.
                Case cEnum.DpoLineAnchor.UIDueFromPreviousPeriod
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    Select Case as_TaxState
                        Case "MT"
                            lo_DR("Title") = as_TaxState & " UI Due from Previous Period"
                        Case Else
                            lo_DR("Title") = as_TaxState & " Due from Previous Period"
                    End Select
                    lo_DR("ApplyToLiability") = False
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = False
                    lo_DR("ListPosition") = 6
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.UIDueFromPreviousPeriod

                ' This line reuses the title "Federal Income Tax Deposits". It is told apart from
                ' the regular federal line only by its section and its Anchor value.
                Case cEnum.DpoLineAnchor.OtherFederalIncomeTax
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "Federal Income Tax Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 1
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.OtherFederalIncomeTax
                ' The title uses the state code the same way as StateTaxIncomeTax, but the row
                ' sits in the OtherState section.
                Case cEnum.DpoLineAnchor.OtherStateIncomeTax
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = as_TaxState & " Income Tax Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 1
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.OtherStateIncomeTax
                ' Foreign tax has the same flag pattern as the other deposit lines:
                ' ApplyToLiability True, IsRefund False, ReportIfZero True.
                Case cEnum.DpoLineAnchor.ForeignTax
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "Foreign Tax Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 1
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.ForeignTax
                ' The fixed-title anchors from here on are deposit-style lines with the same flags
                ' as above. Only their title and ListPosition differ. AL_ESA takes position 3,
                ' after the UI line at 2 in its section.
                Case cEnum.DpoLineAnchor.AL_ESA
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "AL ESA Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.AL_ESA
                Case cEnum.DpoLineAnchor.AZ_JTT
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "AZ JTT Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.AZ_JTT
                ' CA_SDI at 3 and CA_ETT at 4 follow CA's UITax line at 2 in the shared State
                ' section.
                Case cEnum.DpoLineAnchor.CA_SDI
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "CA SDI Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.CA_SDI
                Case cEnum.DpoLineAnchor.CA_ETT
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "CA ETT Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 4
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.CA_ETT
                Case cEnum.DpoLineAnchor.DC_AA
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "DC AA Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.DC_AA
                Case cEnum.DpoLineAnchor.GA_AA
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "GA AA Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.GA_AA
                ' The ampersand in this title is an ordinary character in a VB string literal and
                ' is saved as typed.
                Case cEnum.DpoLineAnchor.HI_ET
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "HI E&T Assessment Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.HI_ET
                ' The two IA lines take positions 3 and 4 in the IA UnemploymentInsurance section.
                Case cEnum.DpoLineAnchor.IA_RS
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "IA Reserve Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.IA_RS
                Case cEnum.DpoLineAnchor.IA_SS
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "IA Surcharge Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 4
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.IA_SS
                ' IN_CT takes position 3 within its own CountyTax section.
                Case cEnum.DpoLineAnchor.IN_CT
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "IN County Tax Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.IN_CT
                ' MA_MH sits alone in TaxDeposits2 and takes position 1 there. MA_WT below takes
                ' position 3 in the UnemploymentInsurance section.
                Case cEnum.DpoLineAnchor.MA_MH
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "MA Health Insurance Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 1
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.MA_MH
                Case cEnum.DpoLineAnchor.MA_WT
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "MA Workforce Training Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.MA_WT
                Case cEnum.DpoLineAnchor.MN_WA
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "MN Workforce Enhancement Fee"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.MN_WA
                ' MT_AF takes position 3, which is also the position MT's interest lines use in
                ' the shared State section.
                Case cEnum.DpoLineAnchor.MT_AF
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "MT Administrative Fund"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.MT_AF
                Case cEnum.DpoLineAnchor.NH_AC
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "NH Administrative Cont"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.NH_AC
                Case cEnum.DpoLineAnchor.NV_CE
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "NV Career Enhancement"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.NV_CE
                ' NV_MBT takes position 4 in the State section, while NV_CE takes 3 in
                ' UnemploymentInsurance.
                Case cEnum.DpoLineAnchor.NV_MBT
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "NV MBT Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 4
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.NV_MBT
                Case cEnum.DpoLineAnchor.NJ_SD
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "NJ SDI WFD & HCS Tax Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.NJ_SD
                Case cEnum.DpoLineAnchor.NY_RS
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "NY Reemployment Service"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.NY_RS
                ' The OR lines take positions 3, 4 and 5 in order, after OR's income tax line at 1
                ' and UITax at 2 in the State section.
                Case cEnum.DpoLineAnchor.OR_BF
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "OR Worker's Benefit Fund"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 3
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.OR_BF
                Case cEnum.DpoLineAnchor.OR_TM
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "OR Tri-Met Transit Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 4
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.OR_TM
                Case cEnum.DpoLineAnchor.OR_LC
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "OR Lane Transit Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 5
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.OR_LC
                ' MR_RT takes position 6 in its LocalTax section.
                Case cEnum.DpoLineAnchor.MR_RT
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "Multnomah County Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 6
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.MR_RT
                ' PR_SA at 5 and PR_DT at 6 end up in different sections, UnemploymentInsurance
                ' and Disability, so each position is counted within its own section.
                Case cEnum.DpoLineAnchor.PR_SA
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "PR Special Assessment Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 5
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.PR_SA
                Case cEnum.DpoLineAnchor.PR_DT
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "PR Disability Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 6
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.PR_DT
                ' RI_DT at 5 and RI_JD at 6 both sit in RI's UnemploymentInsurance section.
                Case cEnum.DpoLineAnchor.RI_DT
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "RI Disability Deposits"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 5
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.RI_DT
                Case cEnum.DpoLineAnchor.RI_JD
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "RI Job Development"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 6
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.RI_JD
                Case cEnum.DpoLineAnchor.SC_CA
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "SC Contingency Assessment"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 5
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.SC_CA
                Case cEnum.DpoLineAnchor.SD_IF
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "SD Investment Fee"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 5
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.SD_IF
                Case cEnum.DpoLineAnchor.TN_JS
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "TN Job Skills Fee"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 5
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.TN_JS
                ' TX_ET at 5 and TX_UO at 6 share TX's UnemploymentInsurance section.
                Case cEnum.DpoLineAnchor.TX_ET
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "TX Employment & Training"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 5
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.TX_ET
                Case cEnum.DpoLineAnchor.TX_UO
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "TX UI Obligation Assessment"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 6
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.TX_UO
                ' WA_FT takes position 5 in WA's UnemploymentInsurance section. WA_IF below takes
                ' 6 in WA_WorkBenefit.
                Case cEnum.DpoLineAnchor.WA_FT
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "WA Employment Admin Fund"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 5
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.WA_FT
                Case cEnum.DpoLineAnchor.WA_IF
                    lo_DR("IdCoDpo") = l_IdCoDpo
                    lo_DR("Status") = cEnum.Status.Active
                    lo_DR("RecordType") = cEnum.RecordType.Detail
                    lo_DR("Title") = "WA Industrial Ins Fund"
                    lo_DR("ApplyToLiability") = True
                    lo_DR("IsRefund") = False
                    lo_DR("ReportIfZero") = True
                    lo_DR("ListPosition") = 6
                    lo_DR("Anchor") = cEnum.DpoLineAnchor.WA_IF
            End Select


            ' Adding the row gives it the Added state. That state is what makes Update run the
            ' generated INSERT for it.
            lo_DT.Rows.Add(lo_DR)
            ' Update writes only the added row through the builder's INSERT. A constraint or
            ' database error is raised here and is handled by the Catch below.
            lo_DA.Update(lo_DT)

        Catch ex As Exception
            ' Any failure is shown to the user in a message box and then rethrown, so the caller
            ' can tell that the line was not saved.
            MsgBox(ex.ToString)
            ' A bare Throw rethrows the same exception with its original stack trace, so the
            ' caller sees where the failure began.
            Throw
        End Try

    End Sub

End Class
