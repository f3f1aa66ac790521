' Sets up one state's or territory's payroll tax items for a company. It runs a fixed, per-state
' list of fill calls on an OleDb connection, then passes the resulting ids to report updates. The
' single method clears three shared id fields and picks the list for the given two-letter code.
' Each list calls the standard, line, deduction and tax fill helpers in blocks: withholding,
' unemployment and income tax, plus state-specific extras. After the list, each shared id left
' nonzero is paired with its own group of report identifiers. A wait cursor is shown for the whole
' run.
Option Strict Off
Option Explicit On

Imports RenbeTix.Common.cBase
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumR

Partial Public Class cDbCompany

    ''' <summary>
    ''' Takes the connection and a state code and returns nothing; its work shows only through the
    ''' helper calls and the three id fields. Those fields must be Shared members, since this Shared
    ''' Sub reads them without an instance. The connection is passed ByRef, but this method only
    ''' hands it to the helpers and never assigns it. Each call starts from cleared ids, so a caller
    ''' can run it once per state without one run's ids reaching the next run's report updates.
    ''' </summary>
    Public Shared Sub AddStateTaxes(ByRef ao_CNN As OleDb.OleDbConnection, ByVal as_State As String)

        ' Cursor.Current changes the pointer on the UI thread while the fill and report calls run.
        ' It is set back to the default only by the last statement, after every report update.
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' Zero means "no id produced by this run": each of the three report blocks at the end runs
        ' only when its id is nonzero. The reset matters because Shared fields outlive a call. For
        ' example, a call for "CA" may leave a withholding id; a later call for "AE" runs no fills
        ' at all, and without this reset it would push CA's old id into the ten withholding
        ' reports. Within this method, only the calls inside the Select block can make these
        ' fields nonzero.
        mi_IdStateWH = 0
        ' The unemployment id. Its block at the end feeds four reports, and the withholding block
        ' feeds those same four.
        mi_IdStateUI = 0
        ' The income tax id. It alone drives the four reports whose identifiers contain PUTA.
        mi_IdStateTax = 0

        ' Matches the code against exact string labels. There is no Case Else, so a code with no
        ' label here, including an empty string, runs no fill calls. All three ids then stay at
        ' zero, which skips every report update below. Adding a state means adding a Case here;
        ' the report section needs no change unless a new kind of id is introduced.
        Select Case as_State
            ' AE and AP have explicit but empty Cases. They are accepted labels, yet they behave
            ' like an unknown code: the ids stay zero and the method only switches the cursor and
            ' back.
            Case "AE"
            Case "AP"

            ' An unemployment-only list of eight calls: the UI standard, its five UI lines, the UI
            ' deduction and one state-specific Other deduction. There is no withholding standard,
            ' no income tax block and no FillCoTax_StateTaxes call.
            Case "AK"
                ' Each block in this method opens with a FillCoDpo_Standard call and follows it
                ' with that block's FillCoDpoLine calls, all given the same state code. Every case
                ' here keeps that standard-then-lines order, so a new block should follow it too.
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                ' FillCoDed_StateTaxes gets the generic UI anchor plus the state code, so one
                ' anchor serves every state. Items specific to a state go through
                ' FillCoDed_StateTaxes_Other instead.
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                ' FillCoDed_StateTaxes_Other takes no state argument, only the connection and an
                ' anchor whose member name includes the state. Each such item therefore needs its
                ' own DedAnchor member.
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__AK_OTHER)

            ' The full three-block template most states use, plus two AL items. Withholding:
            ' WTHSTATE standard, five STATEWH lines, and the STATE, STATE_EXTRA and STATE_LOCAL
            ' deductions. Unemployment: UI standard, UI lines, UI deduction. Income tax: INCOMETAX
            ' standard, its YOUR_PCT line, and the INCOMETAX and INCOMETAX_LOCAL tax records. The
            ' bare template is 20 fill calls; AL's extra line and extra deduction make 22.
            Case "AL"
                ' The withholding standard comes before its five STATEWH lines. The line anchors
                ' run employee percent, employer percent, additional employer percent, then the
                ' two LB items (a percent and an amount), the same order the UI block uses.
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                ' Three withholding deductions, each given the state code: the base one, then the
                ' EXTRA and LOCAL variants. Every case that fills a WTHSTATE or WTHSTATE_UI
                ' standard also fills these three, in this order.
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                ' The unemployment block begins with its own standard, separate from the
                ' withholding one. States using the combined WTHSTATE_UI standard (CA, MT, NJ, OR)
                ' skip this call.
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                ' AL's extra employer line sits right after the employee UI percent and before the
                ' generic employer percent. DC, GA, HI, MA, MN, PR, SC, NH, NV, SD, TN and TX put
                ' their own extra employer line in the same slot; AZ puts its line last among the
                ' UI lines.
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__AL_UI_ER_OTHER, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                ' The AL deduction goes through the Other helper right after the generic UI
                ' deduction. It is the only deduction in this case whose anchor names the state
                ' rather than relying on as_State.
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__AL_UI_OTHER)
                ' Where a case has an income tax block, it is always the last block: the standard,
                ' its single YOUR_PCT line, then the two tax records.
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                ' The only calls to FillCoTax_StateTaxes in the method. In every case with an
                ' income tax block they come as this pair, base then LOCAL, and no case calls one
                ' without the other.
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' AR is the bare template with no state-specific items: 20 fill calls. CO, CT, DE, ID,
            ' IL, KS, KY, LA, MD, ME, MI, MO, MS, NC, ND, NE, NM, OH, OK, UT, VA, VT, WI and WV
            ' repeat this list exactly, so a change to the template has to be repeated in each of
            ' those cases.
            Case "AR"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' The template plus one AZ employer line and one AZ Other deduction, 22 calls. Unlike
            ' AL, the AZ line comes after LB_AMOUNT, at the end of the UI lines rather than after
            ' the employee percent.
            Case "AZ"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__AZ_UI_ER_OTHER, as_State)
                ' As in every state with an Other deduction in the UI block, the generic UI
                ' deduction is filled first and the state-named one follows it.
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__AZ_OTHER)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' CA uses the combined WTHSTATE_UI standard instead of separate withholding and UI
            ' standards, so one standard heads both the STATEWH employee line and the UI lines. It
            ' fills no STATEWH employer, additional or LB lines, and adds SDI employee and ETT
            ' employer lines. Then come the four deductions together, two CA Other deductions, and
            ' the usual income tax block: 21 calls.
            Case "CA"
                ' Under the combined standard, the lines below mix STATEWH and UI anchors under a
                ' single header. MT, NJ and OR are the other cases built this way.
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE_UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__CA_SDI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__CA_ETT_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                ' In the combined layout the three withholding deductions and the UI deduction run
                ' back to back after all the lines. The template splits them: three in the
                ' withholding block and one in the UI block.
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                ' Two CA-specific Other deductions whose anchors end in VOL. They are filled after
                ' all four generic deductions.
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__CA_SDI_VOL)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__CA_ETT_VOL)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Plain template, identical to AR: 20 calls and no anchor that names the state.
            Case "CO"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' CT has no anchors of its own. Everything state-specific reaches the helpers only
            ' through the as_State string passed to the standard, line, deduction and tax calls.
            Case "CT"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' The template plus the DC employer line, in the slot after the employee UI percent,
            ' and the DC Other deduction after the generic UI deduction: 22 calls.
            Case "DC"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__DC_UI_ER_OTHER, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__DC_OTHER)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Another copy of the 20-call template: nine withholding calls, seven unemployment
            ' calls and four income tax calls.
            Case "DE"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' A UI-only list of seven calls: the standard, five UI lines and the UI deduction,
            ' with no state-named anchors. VI and WY are identical. With no withholding or income
            ' tax calls, only ids set by these UI calls can lead to any report update below.
            Case "FL"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)

            ' The template plus the GA employer line in the usual post-employee slot and a GA
            ' Other deduction: 22 calls, the same shape as DC, MN and SC.
            Case "GA"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__GA_UI_ER_OTHER, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__GA_OTHER)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' The template plus the HI employer line and three HI Other deductions (TDI, SUI, HHF)
            ' after the UI deduction, making 24 calls. Here the additional employer percent line
            ' is filled before the employer percent line, the reverse of the template order.
            Case "HI"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__HI_UI_ER_OTHER, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__HI_TDI)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__HI_SUI)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__HI_HHF)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' The template plus two IA employer lines (RESERVE and ADMIN) right after the employee
            ' percent, each paired with an IA Other deduction after the UI deduction: 24 calls.
            Case "IA"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                ' The two IA lines take the slot other states use for a single extra employer
                ' line; their deductions below are filled in the same order, RESERVE then ADMIN.
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__IA_UI_ER_RESERVE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__IA_UI_ER_ADMIN, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__IA_RESERVE)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__IA_ADMIN)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list, identical to AR. Like every template state, its UI block ends with
            ' the single generic UI deduction.
            Case "ID"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list. A state leaving the template would normally add lines inside the UI
            ' block, in the slot after UI_EE_PCT used by AL and GA, plus an Other deduction after
            ' the UI deduction.
            Case "IL"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' The template plus a fourth block placed before income tax: the IN_CITYTAX standard,
            ' its YOUR_PCT line and one IN Other deduction. IN adds no extra UI line, giving 23
            ' calls.
            Case "IN"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                ' The city tax block comes after unemployment and before income tax, so income tax
                ' stays the final block here as in every other case that has one.
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__IN_CITYTAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__IN_CITYTAX_YOUR_PCT, as_State)
                ' Unlike the withholding and UI deductions, the city tax deduction uses the Other
                ' helper, so its anchor, not as_State, ties it to IN.
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__IN_LOCAL)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list. Its income tax block makes the two FillCoTax_StateTaxes calls, so the
            ' PUTA reports run only if the tax id is nonzero once the list finishes.
            Case "KS"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list with no Other deductions, so FillCoDed_StateTaxes_Other is never
            ' called for KY.
            Case "KY"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list. The only deduction helper used is FillCoDed_StateTaxes, called four
            ' times: three times in the withholding block and once in the UI block.
            Case "LA"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' The template plus the MA UI employer line and MA UI Other deduction, then a PFL
            ' block between unemployment and income tax: standard, employee percent line and a PFL
            ' Other deduction, 25 calls in all.
            Case "MA"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__MA_UI_ER_OTHER, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__MA_UI_OTHER)
                ' The PFL block has the same standard, line, deduction shape as the others, but
                ' its deduction goes through the Other helper instead of FillCoDed_StateTaxes.
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__MA_PFL, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__MA_PFL_EE_PCT, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__MA_PFL_OTHER)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list, the same 20 calls as AR in the same order.
            Case "MD"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list. Comparing it with MN or GA shows the two extra calls a state-specific
            ' employer line and Other deduction add.
            Case "ME"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list. It has no PFL, disability or city tax block, so the UI block is
            ' followed directly by the income tax block.
            Case "MI"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' The template plus the MN employer line after the employee percent and an MN Other
            ' deduction after the UI deduction: 22 calls.
            Case "MN"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__MN_UI_ER_OTHER, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__MN_OTHER)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list. The five UI lines run employee percent, employer percent, additional
            ' employer percent, LB percent and LB amount.
            Case "MO"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list. Its three withholding deductions all pass MS through as_State; no
            ' MS-named anchor appears.
            Case "MS"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' MT uses the combined standard with nine lines and, unlike CA, fills the STATEWH
            ' additional and LB lines. It fills neither STATEWH_ER_PCT nor UI_ER_PCT. The list is
            ' the four generic deductions, one MT Other deduction and the income tax block: 19
            ' calls.
            Case "MT"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE_UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                ' This MT line's anchor names STATEWH, yet it sits between the UI employee line
                ' and the UI additional employer line. Its companion deduction below has an anchor
                ' ending in UI_EXTRA_AMT.
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__MT_STATEWH_EXTRA_AMOUNT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__MT_UI_EXTRA_AMT)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list, identical to AR; 20 fill calls.
            Case "NC"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list. Like every template state, it makes exactly one call to each of the
            ' WTHSTATE, UI and INCOMETAX standards.
            Case "ND"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list. The two LB lines of each block (percent, then amount) are filled
            ' right after the additional employer percent.
            Case "NE"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' UI-only, with the NH employer line and an NH Other deduction: 9 calls. Here the UI
            ' LB amount line is filled after the generic UI deduction, not before it as in most
            ' cases.
            Case "NH"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__NH_UI_ER_OTHER, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NH_OTHER)

            ' NJ uses the combined standard with seven lines, adding an NJ SDI employee line but
            ' no ETT-style employer line. Then come the four generic deductions, seven NJ Other
            ' deductions and the income tax block: 23 calls.
            Case "NJ"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE_UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__NJ_SDI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                ' Seven Other deductions, a run only NY matches. The first three anchors name UI
                ' (TCF, SWF, WF) and the next four name SDI (WF, TDI, FLI, FLI_TDI).
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NJ_UI_TCF)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NJ_UI_SWF)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NJ_UI_WF)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NJ_SDI_WF)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NJ_SDI_TDI)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NJ_SDI_FLI)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NJ_SDI_FLI_TDI)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list. Its income tax block ends the case with the INCOMETAX then
            ' INCOMETAX_LOCAL tax records.
            Case "NM"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Same shape as NH with NV anchors: 9 calls, including the UI LB amount line filled
            ' after the UI deduction.
            Case "NV"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__NV_UI_ER_OTHER, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NV_OTHER)

            ' NY keeps separate withholding and UI standards. It adds an NY SDI employee line
            ' inside the UI block and seven NY Other deductions after the UI deduction. At 28
            ' calls it is the longest list in the method.
            Case "NY"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__NY_SDI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                ' Each NY item has its own anchor. The ER-suffixed ones directly follow their
                ' employee-side partners: SDI then SDI_ER, PFL then PFL_ER.
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NY_MTA)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NY_SDI)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NY_SDI_ER)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NY_RSF)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NY_PFL)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NY_PFL_ER)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__NY_OTHER)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list, identical to AR. Nothing here names OH in an anchor.
            Case "OH"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list. As in every template state, nine of its 20 calls belong to the
            ' withholding block.
            Case "OK"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' OR uses the combined standard with nine lines, including three OR PFMLI lines, and
            ' fills LB amount before LB percent. Then come the four generic deductions, five OR
            ' Other deductions, an OR_STSUI block and the income tax block: 26 calls.
            Case "OR"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE_UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__OR_STATEWH_PFMLI_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__OR_STATEWH_PFMLI_AMOUNT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__OR_STATEWH_PFMLI_WBF, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                ' The five OR deductions are grouped by anchor name: three PFMLI ones (plain, PAM,
                ' WBF), then WBF and its ER partner.
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__OR_PFMLI)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__OR_PFMLI_PAM)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__OR_PFMLI_WBF)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__OR_WBF)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__OR_WBF_ER)
                ' A separate STSUI block after the Other deductions: its own standard, one
                ' employee percent line and one Other deduction, followed by the income tax block.
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__OR_STSUI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__OR_STSUI_EE_PCT, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__OR_STSUI)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' The template plus one PA Other deduction whose anchor reads UI_EE. There is no
            ' matching extra line, so the list is 21 calls.
            Case "PA"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__PA_UI_EE)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' The template plus the PR UI employer line and PR UI Other deduction, then a
            ' disability block before income tax: 26 calls.
            Case "PR"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__PR_UI_ER_OTHER, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__PR_UI_OTHER)
                ' The disability block has a standard, an employee percent line, and two Other
                ' deductions, one plain and one ER-suffixed.
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__PR_DISABILITY, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__PR_DISABILITY_EE_PCT, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__PR_DISABILITY)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__PR_DISABILITY_ER)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' The template plus two RI lines after the employee UI percent (TDI employee, JDF
            ' employer) and two RI Other deductions (JDF, DI) after the UI deduction: 24 calls.
            Case "RI"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__RI_TDI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__RI_JDF_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__RI_JDF)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__RI_DI)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' The template plus the SC employer line after the employee percent and an SC Other
            ' deduction: 22 calls.
            Case "SC"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__SC_UI_ER_OTHER, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__SC_OTHER)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' UI-only, with the SD employer line and an SD Other deduction: 9 calls. Unlike NH and
            ' NV, the LB amount line here comes before the UI deduction.
            Case "SD"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__SD_UI_ER_OTHER, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__SD_OTHER)

            ' Same shape and call count as SD, with TN anchors in the extra line and the Other
            ' deduction.
            Case "TN"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__TN_UI_ER_OTHER, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__TN_OTHER)

            ' UI-only with two TX lines, a UI employer line and one whose anchor names STATEWH,
            ' plus two TX Other deductions: 11 calls. No withholding standard is filled even
            ' though one line anchor mentions STATEWH.
            Case "TX"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__TX_UI_ER_OTHER, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__TX_STATEWH_ER_WV_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__TX_OTHER)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__TX_WV_WF)

            ' Template list, identical to AR; 20 fill calls with no state-named anchor.
            Case "UT"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list. Its UI block holds seven calls: standard, five lines and the single
            ' generic deduction.
            Case "VA"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Identical to FL and WY: seven UI-only calls with no state-named anchor and no income
            ' tax block.
            Case "VI"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)

            ' Template list, identical to AR. Its income tax block is the same four calls used in
            ' every case that has one.
            Case "VT"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' WA has two blocks and no income tax block. The UI block adds a WA WBF percent line
            ' and a WA WBF Other deduction. A second, WA-specific standard then heads its own
            ' lines and two WA Other deductions: 17 calls.
            Case "WA"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__WA_STATEWH_LB_WBF_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__WA_WBF)
                ' WA's second standard is its own anchor, not WTHSTATE, but its lines reuse the
                ' generic STATEWH employer, additional and LB anchors. No STATEWH employee line
                ' and none of the three STATEWH__STATE deductions are filled for WA.
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WA_WTHSTATE_WA_EB, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__WA_WTHSTATE_WA_EB_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__WA_EB)
                FillCoDed_StateTaxes_Other(ao_CNN, DedAnchor.DED__STATEWH__WA_EB_WF)

            ' Template list; the last three of its 20 calls are the YOUR_PCT line and the two tax
            ' records.
            Case "WI"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Template list, identical to AR, with every item keyed by the generic anchors plus
            ' as_State.
            Case "WV"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__WTHSTATE, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__STATEWH_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_EXTRA, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__STATE_LOCAL, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__INCOMETAX, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__INCOMETAX_YOUR_PCT, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX, as_State)
                FillCoTax_StateTaxes(ao_CNN, TaxAnchor.EMPTAX__INCOMETAX_LOCAL, as_State)

            ' Identical to FL and VI: the UI standard, five UI lines and the UI deduction, seven
            ' calls.
            Case "WY"
                FillCoDpo_Standard(ao_CNN, DpoAnchor.DPO__STANDARD__UI, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_EE_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_ER_ADD_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_PCT, as_State)
                FillCoDpoLine(ao_CNN, DpoLineAnchor.DPO__UI_LB_AMOUNT, as_State)
                FillCoDed_StateTaxes(ao_CNN, DedAnchor.DED__STATEWH__UI, as_State)

        End Select

        ' The report updates come only after the Select because the ids they need are known only
        ' once the fills are done. A nonzero withholding id is passed with ten report identifiers
        ' in turn. If all three ids are set, the method makes 18 report calls (10 + 4 + 4); if
        ' only this one is set, it makes 10.
        If mi_IdStateWH <> 0 Then
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP__GOVT_REPORT, mi_IdStateWH)
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP__PR_SCHEDULE_DD, mi_IdStateWH)
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP__PR_SCHEDULE_DD_QUARTERLY, mi_IdStateWH)
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP__PR_SCHEDULE_DD_SUTA_QUARTERLY, mi_IdStateWH)
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP__AP_SCHEDULE_DD, mi_IdStateWH)
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP__AP_SCHEDULE_DD_QUARTERLY, mi_IdStateWH)
            ' These four identifiers (the two tax list reports and the two GL transaction reports)
            ' are the only ones the UI block below also uses. When both ids are set, each of these
            ' reports is called twice, once with each id.
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP_CK_TAX_LIST_WH_GROUP, mi_IdStateWH)
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP_CK_TAX_LIST_WH_STATE, mi_IdStateWH)
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP__GL_TRANS_REPORT_CK_DT, mi_IdStateWH)
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP__GL_TRANS_REPORT_CK_NO, mi_IdStateWH)
        End If

        ' A nonzero unemployment id goes only to the tax list and GL transaction reports, not to
        ' the government report or the DD schedules.
        If mi_IdStateUI <> 0 Then
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP_CK_TAX_LIST_WH_GROUP, mi_IdStateUI)
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP_CK_TAX_LIST_WH_STATE, mi_IdStateUI)
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP__GL_TRANS_REPORT_CK_DT, mi_IdStateUI)
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP__GL_TRANS_REPORT_CK_NO, mi_IdStateUI)
        End If

        ' A nonzero income tax id goes to the four PUTA identifiers: the PR and AP schedules and
        ' the group and state tax lists. None of these are used by the other two blocks.
        If mi_IdStateTax <> 0 Then
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP__PR_SCHEDULE_PUTA, mi_IdStateTax)
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP__AP_SCHEDULE_PUTA, mi_IdStateTax)
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP_CK_TAX_LIST_PUTA_GROUP, mi_IdStateTax)
            AddStateTaxes_UpdateReports(ao_CNN, RpIdentifier.RP_CK_TAX_LIST_PUTA_STATE, mi_IdStateTax)
        End If

        ' Restores the default cursor after all fills and report updates have run, ending the wait
        ' cursor set at the start.
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

End Class
