Imports System.Data.OleDb
Imports RenbeTix.Database

Public Class clsConNemesis_Employee
    ''' <summary>
    ''' Carries each leave balance forward. The new beginning is the old beginning plus earned minus
    ''' used, summed over payrolls with status dbeTrue, and capped at MaxCarryOver. For example, 40
    ''' + 80 - 96 gives 24, which a cap of 16 lowers to 16.
    ''' </summary>
    Friend Shared Sub Leave(ByVal ao_Em As clsEm)
        Dim l_Com As New OleDbCommand
        'set the connection
        l_Com.Connection = go_Company.Connection
        ' AccrueDate moves to 2006 keeping its month and day. 29 Feb becomes 28 Feb because
        ' DaysInMonth(2006, 2) is 28.
        Dim ldec_Beginning As Decimal
        Dim ldec_Earned As Decimal
        Dim ldec_Used As Decimal
        'now let's get the year to date earned for the year
        For Each lo_Leave As clsEmLv In ao_Em.LvAL
            'change the hire date
            lo_Leave.AccrueDate = New Date(CInt("2006"), lo_Leave.AccrueDate.Month, Math.Min(lo_Leave.AccrueDate.Day, Date.DaysInMonth(2006, lo_Leave.AccrueDate.Month)))
            'recalc the beginning balance
            ldec_Beginning = lo_Leave.BeginningBalance
            'first lets calc the amount earned for the year
            l_Com.CommandText = "SELECT SUM(Amount) AS TotalEarned FROM aPy INNER JOIN " & _
                                "aPyLv ON aPy.Id = aPyLv.IdPy WHERE IdCoLv = " & CStr(lo_Leave.IdCoLv) & _
                                " AND UseEarn = " & CStr(CByte(1)) & _
                                " AND IdEm = " & CStr(ao_Em.Id) & _
                                " AND aPy.Status = " & cDbCommon.cSearchType.dbeTrue
            ' SUM gives NULL when no rows match, so no rows counts as 0.
            If IsDBNull(l_Com.ExecuteScalar) Then
                ldec_Earned = 0
            Else
                ldec_Earned = CDec(l_Com.ExecuteScalar)
            End If
            ' UseEarn 1 rows are summed as earned and UseEarn 2 rows as used.
            l_Com.CommandText = "SELECT SUM(Amount) AS TotalUsed FROM aPy INNER JOIN " & _
                                "aPyLv ON aPy.Id = aPyLv.IdPy WHERE IdCoLv = " & CStr(lo_Leave.IdCoLv) & _
                                " AND UseEarn = " & CStr(CByte(2)) & _
                                " AND IdEm = " & CStr(ao_Em.Id) & _
                                " AND aPy.Status = " & cDbCommon.cSearchType.dbeTrue
            If IsDBNull(l_Com.ExecuteScalar) Then
                ldec_Used = 0
            Else
                ldec_Used = CDec(l_Com.ExecuteScalar)
            End If
            'now set the new beginning
            lo_Leave.BeginningBalance = ldec_Beginning + ldec_Earned - ldec_Used
            'check for max carry over
            If lo_Leave.MaxCarryOver <> -1 Then
                ' A MaxCarryOver of -1 means no cap. Only a balance above the cap is changed, so a
                ' negative balance is carried as it is.
                If lo_Leave.BeginningBalance > lo_Leave.MaxCarryOver Then
                    lo_Leave.BeginningBalance = lo_Leave.MaxCarryOver
                End If
            End If
            'save the changes
            lo_Leave.Save()
        Next
    End Sub

    ''' <summary>
    ''' Lowers the remaining cutoff of each deduction that is both cutoff-based and carried forward.
    ''' The amount deducted on payrolls with status dbeTrue is subtracted, with a floor of 0. For
    ''' example, a cutoff of 500 with 650 deducted becomes 0.
    ''' </summary>
    Friend Shared Sub Deduction(ByVal ao_Em As clsEm)
        Dim ldec_Used As Decimal
        Dim l_Com As OleDbCommand
        For Each lo_Ded As clsEmDed In ao_Em.DedAL
            'we only need to update the ones that are cut-off based because
            'the payment based ones do not require updating.  they will continue
            'to deduct the entered amount.
            If lo_Ded.UseCutoff = True AndAlso lo_Ded.CarryForward = True Then
                'in old we did not track pto and other with cutoffs (not allowed)
                l_Com = New OleDbCommand
                l_Com.Connection = go_Company.Connection
                l_Com.CommandText = "SELECT SUM(Amount) AS TotalDeducted FROM aPy INNER JOIN " & _
                                      "aPyDed ON aPy.Id = aPyDed.IdPy WHERE IdCoDed = " & CStr(lo_Ded.IdCoDed) & _
                                      " AND IdEm = " & CStr(ao_Em.Id) & _
                                      " AND Status = " & cDbCommon.cSearchType.dbeTrue
                ' A NULL sum means nothing was deducted.
                If IsDBNull(l_Com.ExecuteScalar) Then
                    ldec_Used = 0
                Else
                    ldec_Used = CDec(l_Com.ExecuteScalar)
                End If
                'adjust the cutoff
                lo_Ded.Cutoff = lo_Ded.Cutoff - ldec_Used
                'check to see if the cutoff is negative
                If lo_Ded.Cutoff < 0 Then
                    lo_Ded.Cutoff = 0
                End If
                'save the changes
                lo_Ded.Save()
            End If
        Next
    End Sub
End Class
