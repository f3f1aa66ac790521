' Rewrites stored wage-base and rate figures on the rows of the aCoDed table. CoDed reads every Id
' first, builds a clsCoDed for each one, and branches on that record's Anchor value. Each matched
' branch assigns fixed numbers to Wagebase, to Rate0 through Rate3, or to both, and then calls
' Save. Rows whose Anchor matches no branch are left untouched and are not saved. For the SWT
' anchor the wage base is picked by a second branch on the record's two-letter TaxState.
Imports RenbeTix.Support.cEnum

Public Class clsConUpdate

   ''' <summary>
   ''' Takes no arguments and returns nothing; go_Company.Connection must point at the company
   ''' database before the call. Every branch assigns constants, so a second run assigns the same
   ''' values again.
   ''' </summary>
   Public Shared Sub CoDed()

      ' The command reuses the company connection rather than opening its own.
      ' OleDbDataAdapter.Fill opens that connection if it is closed and returns it to the closed
      ' state afterwards.
      Dim lo_Cmd As New OleDb.OleDbCommand
      lo_Cmd.Connection = go_Company.Connection
      lo_Cmd.CommandText = "SELECT Id FROM aCoDed"

      ' The adapter is used only to read, so it needs just a SelectCommand. Records are written
      ' back one by one through clsCoDed.Save, not through the adapter.
      Dim lo_DA As New OleDb.OleDbDataAdapter
      lo_DA.SelectCommand = lo_Cmd

      Dim lo_DT As New DataTable
      ' All Ids are buffered into the DataTable before any record is loaded or saved, so no data
      ' reader is left open on the shared connection while the Save calls run. An empty table
      ' simply skips the loop.
      lo_DA.Fill(lo_DT)

      For Each lo_Row As DataRow In lo_DT.Rows
         ' Each record is built from its Id. CType throws if the Id column holds DBNull or a value
         ' that cannot become an Integer, which stops the run part-way with the earlier rows
         ' already saved.
         Dim lo_CoDed As New clsCoDed(CType(lo_Row.Item("Id"), Integer))
         ' Only the SWT branch fills and reads this variable.
         Dim ls_State As String
         ' Dispatch is on the loaded record's Anchor, and the first matching Case wins. An Anchor
         ' with no matching Case falls through with no assignment and no Save, so only the listed
         ' kinds are ever rewritten.
         Select Case lo_CoDed.Anchor
            Case DedAnchor.FICA_EE
               ' Every branch that sets rates gives Rate0, Rate1, Rate2 and Rate3 the same value,
               ' so after this update no record's rate differs from slot to slot.
               lo_CoDed.Rate0 = 25
               lo_CoDed.Rate1 = 25
               lo_CoDed.Rate2 = 25
               lo_CoDed.Rate3 = 25
               lo_CoDed.Save()
            Case DedAnchor.MEDICARE_EE
               lo_CoDed.Rate0 = 6.2
               lo_CoDed.Rate1 = 6.2
               lo_CoDed.Rate2 = 6.2
               lo_CoDed.Rate3 = 6.2
               ' Wagebase is assigned only where a branch names it. Branches that set only rates,
               ' such as FICA_EE above, keep whatever wage base the record already had.
               lo_CoDed.Wagebase = 94200
               lo_CoDed.Save()
            Case DedAnchor.OASDI_EE
               lo_CoDed.Rate0 = 6.2
               lo_CoDed.Rate1 = 6.2
               lo_CoDed.Rate2 = 6.2
               lo_CoDed.Rate3 = 6.2
               lo_CoDed.Wagebase = 94200
               lo_CoDed.Save()
            Case DedAnchor.MEDICARE_EE_ADDITIONAL
               lo_CoDed.Rate0 = 1.45
               lo_CoDed.Rate1 = 1.45
               lo_CoDed.Rate2 = 1.45
               lo_CoDed.Rate3 = 1.45
               ' The wage base is stored as -1 here instead of a positive amount, and the
               ' PENSION_EE_ADDITIONAL branch below does the same.
               lo_CoDed.Wagebase = -1
               lo_CoDed.Save()
            Case DedAnchor.PENSION_EE_ADDITIONAL
               lo_CoDed.Rate0 = 1.45
               lo_CoDed.Rate1 = 1.45
               lo_CoDed.Rate2 = 1.45
               lo_CoDed.Rate3 = 1.45
               lo_CoDed.Wagebase = -1
               lo_CoDed.Save()
            Case DedAnchor.HEALTH_EE_ADDITIONAL
               lo_CoDed.Rate0 = 0.8
               lo_CoDed.Rate1 = 0.8
               lo_CoDed.Rate2 = 0.8
               lo_CoDed.Rate3 = 0.8
               lo_CoDed.Wagebase = 7000
               lo_CoDed.Save()

            ' From here many branches set only Wagebase and leave every rate as loaded. For
            ' example, a FUTA_N record gets 10000 while its Rate0 through Rate3 stay unchanged.
            Case DedAnchor.FUTA_N
               lo_CoDed.Wagebase = 10000
               lo_CoDed.Save()
            Case DedAnchor.SUI_ER_N
               lo_CoDed.Wagebase = 44000
               lo_CoDed.Save()
            Case DedAnchor.DISABILITY_EE_N

               lo_CoDed.Wagebase = 15000
               lo_CoDed.Save()
            Case DedAnchor.DISABILITY_ER_N
               lo_CoDed.Wagebase = 15000
               lo_CoDed.Save()
            Case DedAnchor.UNEMPLOYMENT_EE_N
               lo_CoDed.Wagebase = 15000
               lo_CoDed.Save()

            Case DedAnchor.SDI_EE_N
               lo_CoDed.Wagebase = 10000
               lo_CoDed.Save()
            Case DedAnchor.FLI_EE_N
               lo_CoDed.Wagebase = 10000
               lo_CoDed.Save()

            Case DedAnchor.SUI_ER_M
               lo_CoDed.Wagebase = 44000
               lo_CoDed.Save()
            Case DedAnchor.FUTA_M
               lo_CoDed.Wagebase = 15000
               lo_CoDed.Save()

            ' The SWT wage base depends on the record's TaxState. For example, a record with
            ' TaxState "NJ" gets 25800 and one with "AK" gets 28700.
            Case DedAnchor.SWT
               ls_State = lo_CoDed.TaxState
               ' TaxState is compared as a whole string against the listed two-letter codes. A
               ' state that is not listed, or a code with extra spaces, matches nothing, and the
               ' record keeps its loaded wage base.
               Select Case ls_State
                  Case "AL"
                     lo_CoDed.Wagebase = 8000
                  Case "AK"
                     lo_CoDed.Wagebase = 28700
                  Case "AZ"
                     lo_CoDed.Wagebase = 7000
                  Case "AR"
                     lo_CoDed.Wagebase = 10000
                  Case "CA"
                     lo_CoDed.Wagebase = 7000
                  Case "CO"
                     lo_CoDed.Wagebase = 10000
                  Case "CT"
                     lo_CoDed.Wagebase = 15000
                  Case "DE"
                     lo_CoDed.Wagebase = 8500
                  Case "DC"
                     lo_CoDed.Wagebase = 9000
                  Case "FL"
                     lo_CoDed.Wagebase = 7000
                  Case "GA"
                     lo_CoDed.Wagebase = 8500
                  Case "HI"
                     lo_CoDed.Wagebase = 34000
                  Case "ID"
                     lo_CoDed.Wagebase = 29200
                  Case "IL"
                     lo_CoDed.Wagebase = 11000
                  Case "IN"
                     lo_CoDed.Wagebase = 7000
                  Case "IA"
                     lo_CoDed.Wagebase = 21300
                  Case "KS"
                     lo_CoDed.Wagebase = 8000
                  Case "KY"
                     lo_CoDed.Wagebase = 8000
                  Case "LA"
                     lo_CoDed.Wagebase = 7000
                  Case "ME"
                     lo_CoDed.Wagebase = 12000
                  Case "MD"
                     lo_CoDed.Wagebase = 8500
                  Case "MA"
                     lo_CoDed.Wagebase = 14000
                  Case "MI"
                     lo_CoDed.Wagebase = 9000
                  Case "MN"
                     lo_CoDed.Wagebase = 24000
                  Case "MO"
                     lo_CoDed.Wagebase = 11000
                  Case "MS"
                     lo_CoDed.Wagebase = 7000
                  Case "MT"
                     lo_CoDed.Wagebase = 21600
                  Case "NE"
                     lo_CoDed.Wagebase = 8000
                  Case "NV"
                     lo_CoDed.Wagebase = 24000
                  Case "NH"
                     lo_CoDed.Wagebase = 8000
                  Case "NJ"
                     lo_CoDed.Wagebase = 25800
                  Case "NM"
                     lo_CoDed.Wagebase = 17900
                  Case "NY"
                     lo_CoDed.Wagebase = 8500
                  Case "NC"
                     lo_CoDed.Wagebase = 17300
                  Case "ND"
                     lo_CoDed.Wagebase = 20300
                  Case "OH"
                     lo_CoDed.Wagebase = 9000
                  Case "OK"
                     lo_CoDed.Wagebase = 13500
                  Case "OR"
                     lo_CoDed.Wagebase = 28000
                  Case "PA"
                     lo_CoDed.Wagebase = 8000
                  Case "PR"
                     lo_CoDed.Wagebase = 7000
                  Case "RI"
                     lo_CoDed.Wagebase = 16000
                  Case "SC"
                     lo_CoDed.Wagebase = 7000
                  Case "SD"
                     lo_CoDed.Wagebase = 7000
                  Case "TN"
                     lo_CoDed.Wagebase = 7000
                  Case "TX"
                     lo_CoDed.Wagebase = 9000
                  Case "UT"
                     lo_CoDed.Wagebase = 24000
                  Case "VT"
                     lo_CoDed.Wagebase = 8000
                  Case "VA"
                     lo_CoDed.Wagebase = 8000
                  Case "VI"
                     lo_CoDed.Wagebase = 20000
                  Case "WA"
                     lo_CoDed.Wagebase = 30900
                  Case "WV"
                     lo_CoDed.Wagebase = 8000
                  Case "WI"
                     lo_CoDed.Wagebase = 10500
                  Case "WY"
                     lo_CoDed.Wagebase = 17100
               End Select
               ' Save runs after the inner Select whatever the state. An SWT record with an
               ' unlisted TaxState is therefore still saved, with its wage base unchanged.
               lo_CoDed.Save()

            Case DedAnchor.ADDITIONAL_MEDICARE_EE_N
               lo_CoDed.Wagebase = 28700
               lo_CoDed.Save()

            Case DedAnchor.ADDITIONAL_FED_SWT_N
               lo_CoDed.Wagebase = 8000
               lo_CoDed.Save()

            Case DedAnchor.ADDITIONAL_MEDICARE_ER_N
               lo_CoDed.Wagebase = 7000
               lo_CoDed.Rate0 = 0.1
               lo_CoDed.Rate1 = 0.1
               lo_CoDed.Rate2 = 0.1
               lo_CoDed.Rate3 = 0.1
               lo_CoDed.Save()

            Case DedAnchor.ADDITIONAL_PENSION_EE_N
               lo_CoDed.Wagebase = 7000
               lo_CoDed.Rate0 = 0.1
               lo_CoDed.Rate1 = 0.1
               lo_CoDed.Rate2 = 0.1
               lo_CoDed.Rate3 = 0.1
               lo_CoDed.Save()

            Case DedAnchor.SUTA_EE
               lo_CoDed.Wagebase = 79418
               lo_CoDed.Rate0 = 0.8
               lo_CoDed.Rate1 = 0.8
               lo_CoDed.Rate2 = 0.8
               lo_CoDed.Rate3 = 0.8
               lo_CoDed.Save()

            Case DedAnchor.WVT_N
               lo_CoDed.Wagebase = 8500
               lo_CoDed.Rate0 = 0.08
               lo_CoDed.Rate1 = 0.08
               lo_CoDed.Rate2 = 0.08
               lo_CoDed.Rate3 = 0.08
               lo_CoDed.Save()

            Case DedAnchor.INT_INC_EE_N
               lo_CoDed.Wagebase = 34000
               lo_CoDed.Save()
            Case DedAnchor.STATE_GARN_N
               lo_CoDed.Wagebase = 34000
               lo_CoDed.Save()
            Case DedAnchor.STATE_GARN_EXTRA_N
               ' This is the only wage base in the method with a fractional part. It is assigned
               ' as the literal 41168.4, and this method applies no rounding.
               lo_CoDed.Wagebase = 41168.4
               lo_CoDed.Save()

            Case DedAnchor.CHILD_SUP_N
               lo_CoDed.Wagebase = 14000
               lo_CoDed.Save()
            Case DedAnchor.FEDERAL_TAX_LEVY_N
               lo_CoDed.Wagebase = 14000
               lo_CoDed.Save()

            Case DedAnchor.UNEMPLOYMENT_EE_MA
               lo_CoDed.Wagebase = 24000
               lo_CoDed.Rate0 = 0.1
               lo_CoDed.Rate1 = 0.1
               lo_CoDed.Rate2 = 0.1
               lo_CoDed.Rate3 = 0.1
               lo_CoDed.Save()
            Case DedAnchor.SDI_EE_NV
               lo_CoDed.Wagebase = 21600
               lo_CoDed.Save()

            Case DedAnchor.WVT_NH
               lo_CoDed.Wagebase = 8000
               lo_CoDed.Save()
            Case DedAnchor.WVT_NJ
               lo_CoDed.Wagebase = 25800
               lo_CoDed.Save()

            Case DedAnchor.STATE_DISABILITY_EE_NJ
               lo_CoDed.Wagebase = 25800
               lo_CoDed.Save()
            Case DedAnchor.STATE_DISABILITY_ER
               lo_CoDed.Wagebase = 25800
               lo_CoDed.Save()
            Case DedAnchor.UNEMPLOYMENT_EE_NJ
               lo_CoDed.Wagebase = 25800
               lo_CoDed.Save()
            Case DedAnchor.WORKFORCE_NJ_N
               lo_CoDed.Wagebase = 25800
               lo_CoDed.Save()
            Case DedAnchor.SUTA_ER_NJ
               lo_CoDed.Wagebase = 25800
               lo_CoDed.Save()
            Case DedAnchor.WVT_NY_NJ
               lo_CoDed.Wagebase = 25800
               lo_CoDed.Save()

            Case DedAnchor.SDI_EE_PR
               lo_CoDed.Wagebase = 24000
               lo_CoDed.Save()
            Case DedAnchor.SDI_ER_N
               lo_CoDed.Wagebase = 8500
               lo_CoDed.Rate0 = 0.075
               lo_CoDed.Rate1 = 0.075
               lo_CoDed.Rate2 = 0.075
               lo_CoDed.Rate3 = 0.075
               lo_CoDed.Save()
            Case DedAnchor.EDU_ASSISTANCE_EE_N
               lo_CoDed.Wagebase = 6000
               lo_CoDed.Save()
            Case DedAnchor.EDU_ASSISTANCE_ER_N
               lo_CoDed.Wagebase = 6000
               lo_CoDed.Save()
            Case DedAnchor.STATE_UNEMPLOYMENT_EE_VT
               lo_CoDed.Rate0 = 0.015
               lo_CoDed.Rate1 = 0.015
               lo_CoDed.Rate2 = 0.015
               lo_CoDed.Rate3 = 0.015
               lo_CoDed.Save()
            Case DedAnchor.STATE_UNEMPLOYMENT_ER_VT
               lo_CoDed.Rate0 = 0.015
               lo_CoDed.Rate1 = 0.015
               lo_CoDed.Rate2 = 0.015
               lo_CoDed.Rate3 = 0.015
               lo_CoDed.Save()
            Case DedAnchor.SUTA_ER_VT
               lo_CoDed.Rate0 = 0.6418
               lo_CoDed.Rate1 = 0.6418
               lo_CoDed.Rate2 = 0.6418
               lo_CoDed.Rate3 = 0.6418
               lo_CoDed.Save()
            Case DedAnchor.PAID_FAMILY_LEAVE_ER_VT
               lo_CoDed.Rate0 = 0.6
               lo_CoDed.Rate1 = 0.6
               lo_CoDed.Rate2 = 0.6
               lo_CoDed.Rate3 = 0.6
               lo_CoDed.Save()
            Case DedAnchor.WVT_VA
               lo_CoDed.Wagebase = 7000
               lo_CoDed.Save()
            Case DedAnchor.WVT_VT
               lo_CoDed.Wagebase = 7000
               lo_CoDed.Save()
            Case DedAnchor.SWT_VA
               lo_CoDed.Wagebase = 16000
               lo_CoDed.Rate0 = 0.21
               lo_CoDed.Rate1 = 0.21
               lo_CoDed.Rate2 = 0.21
               lo_CoDed.Rate3 = 0.21
               lo_CoDed.Save()
            Case DedAnchor.SWT_VI
               lo_CoDed.Wagebase = 16000
               ' SWT_VI sets a wage base and also sets all four rates to 0. Unlike the branches
               ' that leave rates alone, it replaces whatever rates the record held before.
               lo_CoDed.Rate0 = 0
               lo_CoDed.Rate1 = 0
               lo_CoDed.Rate2 = 0
               lo_CoDed.Rate3 = 0
               lo_CoDed.Save()
            Case DedAnchor.SUTA_ER_VI
               lo_CoDed.Wagebase = 50600
               lo_CoDed.Rate0 = 1.4
               lo_CoDed.Rate1 = 1.4
               lo_CoDed.Rate2 = 1.4
               lo_CoDed.Rate3 = 1.4
               lo_CoDed.Save()

            Case DedAnchor.WVT_WV
               lo_CoDed.Wagebase = 7000
               lo_CoDed.Save()
            Case DedAnchor.WVT_WI
               lo_CoDed.Wagebase = 7000
               lo_CoDed.Save()
            Case DedAnchor.INT_INC_EE_WV
               lo_CoDed.Wagebase = 7000
               lo_CoDed.Save()
            Case DedAnchor.WVT_WY
               lo_CoDed.Wagebase = 30900
               ' As in every other branch, Save follows the assignments in the same Case, so each
               ' record is written at most once per run.
               lo_CoDed.Save()
         End Select
      Next

   End Sub
End Class
