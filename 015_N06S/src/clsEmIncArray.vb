#If EMINC = 1 Then
''' <summary>
''' List of clsEmInc for one employee, with repair and recalculation of shift earnings that take
''' their rate from another earning.
''' </summary>
Public Class clsEmIncArray
    Inherits System.Collections.ArrayList

    ''' <summary>
    ''' The chain walk ends at a zero link, when it returns to the starting earning, or after more
    ''' steps than the list holds earnings (a cycle that leaves the starting earning out, broken when
    ''' the walk starts from one of its own). Only the first cycle found is broken, by clearing the
    ''' starting earning's link.
    ''' </summary>
    Public Sub ShiftFix() ' New 3/10/05 5.60.11 Added
		' Fix Shift stuff
		' Assume no loops. Loops can't be detected at dat entry.
		Dim lb_Fixed As Boolean = False
		Dim lb_More As Boolean
		Dim lo_EmInc As clsEmInc
		Dim lo_EmIncShift As clsEmInc
		Dim li_IdCoInc As Integer
		Dim li_ShiftIdCoInc As Integer
		Dim li_ShiftIdCoIncOfShift As Integer
		Dim li_Steps As Integer
		' Try to fix problems here if any
		For Each lo_EmInc In Me
			li_IdCoInc = lo_EmInc.IdCoInc
			li_ShiftIdCoInc = lo_EmInc.ShiftIdCoInc
			If li_ShiftIdCoInc <> 0 Then
				li_Steps = 0
				Do
					' A link to an IdCoInc that is not in the list ends the walk as if it were
					' zero.
					li_ShiftIdCoIncOfShift = 0
					For Each lo_EmIncShift In Me
						If lo_EmIncShift.IdCoInc = li_ShiftIdCoInc Then
							li_ShiftIdCoIncOfShift = lo_EmIncShift.ShiftIdCoInc
							Exit For
						End If
					Next
					li_ShiftIdCoInc = li_ShiftIdCoIncOfShift
					If li_ShiftIdCoInc = 0 Then Exit Do
					If li_ShiftIdCoInc = li_IdCoInc Then
						lo_EmInc.ShiftIdCoInc = 0
						lb_Fixed = True
						Exit Do
					End If
					' More steps than earnings: the chain has run into a cycle without this earning.
					li_Steps += 1
					If li_Steps > Me.Count Then Exit Do
				Loop
			End If
			If lb_Fixed Then Exit For
		Next
		' After a repair, rates are not recalculated in this call.
		If lb_Fixed Then Exit Sub ' No need to keep looking for problems
		' OK no definite problems found, look for others
		Do
			lb_More = False
			For Each lo_EmInc In Me
				If lo_EmInc.ShiftIdCoInc <> 0 And lo_EmInc.Status <> RenbeTix.Support.cEnum.Status.Delete Then
					If ShiftFixOne(lo_EmInc) Then lb_More = True
				End If
			Next
		Loop While lb_More
	End Sub
	
	''' <summary>
	''' Uses the first other earning whose IdCoInc matches the link, even if that earning is marked
	''' Delete. Calculation is copied only when the rate changes. The "0.00####" format rounds to
	''' six decimals: 12.345678 * 1.1 gives 13.580246. Returns True only on a change.
	''' </summary>
	Private Function ShiftFixOne(ByVal ao_EmInc As clsEmInc) As Boolean ' New 3/10/05 5.60.11 Added
		Dim lo_EmIncShift As clsEmInc
		Dim lb_Change As Boolean
		
		For Each lo_EmIncShift In Me
			If Not ao_EmInc Is lo_EmIncShift Then
				If ao_EmInc.ShiftIdCoInc = lo_EmIncShift.IdCoInc Then
					If ao_EmInc.ShiftMethod = RenbeTix.Support.cEnum.ShiftMethod.Multiply Then ' Multiply
						If ao_EmInc.Rate <> CDec(Format(lo_EmIncShift.Rate * ao_EmInc.ShiftRate, "0.00####")) Then
							ao_EmInc.Calculation = lo_EmIncShift.Calculation
							ao_EmInc.Rate = CDec(Format(lo_EmIncShift.Rate * ao_EmInc.ShiftRate, "0.00####"))
							lb_Change = True
						End If
					Else ' Add it
						If ao_EmInc.Rate <> CDec(Format(lo_EmIncShift.Rate + ao_EmInc.ShiftRate, "0.00####")) Then
							ao_EmInc.Calculation = lo_EmIncShift.Calculation
							ao_EmInc.Rate = CDec(Format(lo_EmIncShift.Rate + ao_EmInc.ShiftRate, "0.00####"))
							lb_Change = True
						End If
					End If
					Exit For
				End If
			End If
		Next
		ShiftFixOne = lb_Change
	End Function
End Class
#End If
