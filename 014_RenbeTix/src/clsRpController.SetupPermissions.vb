' Decides, for each RpIdentifier, whether a setup button is offered and whether setup is allowed
' given two permission flags. Both functions are shared, keep no state and never call each other,
' so the caller combines their answers. GetSetupButton defaults to False, while SetupPermitted
' defaults to True.
#Region " Imports "

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumR

#End Region

Partial Friend Class clsRpController

#Region " Setup: General Methods "

    ''' <summary>
    ''' Returns True only for identifiers named in one of the Case groups and False for every other
    ''' value. All the groups give the same result, so the split into number ranges only groups the
    ''' values for reading. For example, r1215 gives True, while r1441, which is not listed here,
    ''' gives False.
    ''' </summary>
    Public Shared Function GetSetupButton(ByVal ae_RpIdentifier As RpIdentifier) As Boolean

        'Declaration
        Dim lb_Result As Boolean

        'Evaluate identifier
        Select Case ae_RpIdentifier

            ' Each group sets the same flag, so moving an identifier between groups changes
            ' nothing. Only adding or removing one changes the result.
            Case cEnumR.RpIdentifier.r1101, _
                 cEnumR.RpIdentifier.r1102, _
                 cEnumR.RpIdentifier.r1105, _
                 cEnumR.RpIdentifier.r1106, _
                 cEnumR.RpIdentifier.r1108, _
                 cEnumR.RpIdentifier.r1121, _
                 cEnumR.RpIdentifier.r1107, _
                 cEnumR.RpIdentifier.r1109 : lb_Result = True

            Case cEnumR.RpIdentifier.r1201, _
                 cEnumR.RpIdentifier.r1202, _
                 cEnumR.RpIdentifier.r1203 : lb_Result = True

            Case cEnumR.RpIdentifier.r1215, _
                 cEnumR.RpIdentifier.r1225, _
                 cEnumR.RpIdentifier.r1230, _
                 cEnumR.RpIdentifier.r1231, _
                 cEnumR.RpIdentifier.r1232, _
                 cEnumR.RpIdentifier.r1235, _
                 cEnumR.RpIdentifier.r1240, _
                 cEnumR.RpIdentifier.r1245, _
                 cEnumR.RpIdentifier.r1255, _
                 cEnumR.RpIdentifier.r21255, _
                 cEnumR.RpIdentifier.r1261, _
                 cEnumR.RpIdentifier.r1265, _
                 cEnumR.RpIdentifier.r1270, _
                 cEnumR.RpIdentifier.r1280, _
                 cEnumR.RpIdentifier.r1295, _
                 cEnumR.RpIdentifier.r1300, _
                 cEnumR.RpIdentifier.r1305, _
                 cEnumR.RpIdentifier.r1306, _
                 cEnumR.RpIdentifier.r1310, _
                 cEnumR.RpIdentifier.r1325, _
                 cEnumR.RpIdentifier.r1326, _
                 cEnumR.RpIdentifier.r1330, _
                 cEnumR.RpIdentifier.r1340, _
                 cEnumR.RpIdentifier.r1345, _
                 cEnumR.RpIdentifier.r1360, _
                 cEnumR.RpIdentifier.r1365, _
                 cEnumR.RpIdentifier.r1375, _
                 cEnumR.RpIdentifier.r1380, _
                 cEnumR.RpIdentifier.r1386, _
                 cEnumR.RpIdentifier.r1390, _
                 cEnumR.RpIdentifier.r1395, _
                 cEnumR.RpIdentifier.r1400, _
                 cEnumR.RpIdentifier.r1401, _
                 cEnumR.RpIdentifier.r1410, _
                 cEnumR.RpIdentifier.r1415, _
                 cEnumR.RpIdentifier.r1420, _
                 cEnumR.RpIdentifier.r1425, _
                 cEnumR.RpIdentifier.r21425, _
                 cEnumR.RpIdentifier.r1430, _
                 cEnumR.RpIdentifier.r1440, _
                 cEnumR.RpIdentifier.r1455, _
                 cEnumR.RpIdentifier.r1457, _
                 cEnumR.RpIdentifier.r1460, _
                 cEnumR.RpIdentifier.r1461 : lb_Result = True

            Case cEnumR.RpIdentifier.r11000, _
                 cEnumR.RpIdentifier.r11001, _
                 cEnumR.RpIdentifier.r11002 : lb_Result = True

            Case cEnumR.RpIdentifier.r12000, _
                 cEnumR.RpIdentifier.r12001, _
                 cEnumR.RpIdentifier.r12002 : lb_Result = True

            ' Any identifier not listed, including enum values added later, gets no setup button
            ' until it is added to a group above.
            Case Else : lb_Result = False

        End Select

        'Exit function
        Return lb_Result

    End Function

    ''' <summary>
    ''' Picks which of the two flags governs the identifier. For example, r1202 with ab_AgPermission
    ''' True and ab_ListPermission False gives False, because only the list flag is consulted. r1201
    ''' with the same flags gives True.
    ''' </summary>
    Public Shared Function SetupPermitted(ByVal ae_RpIdentifier As RpIdentifier, ByVal ab_AgPermission As Boolean, ByVal ab_ListPermission As Boolean) As Boolean

        'Declaration
        Dim lb_Result As Boolean

        'Evaluate identifier
        Select Case ae_RpIdentifier

            ' Each identifier reads exactly one flag, and the other flag is ignored for it.
            Case cEnumR.RpIdentifier.r1201 : lb_Result = ab_AgPermission
            Case cEnumR.RpIdentifier.r1202 : lb_Result = ab_ListPermission
            Case cEnumR.RpIdentifier.r1203 : lb_Result = ab_AgPermission

            Case cEnumR.RpIdentifier.r1230 : lb_Result = ab_ListPermission
            Case cEnumR.RpIdentifier.r1231 : lb_Result = ab_AgPermission
            Case cEnumR.RpIdentifier.r1232 : lb_Result = ab_AgPermission

            Case cEnumR.RpIdentifier.r1440 : lb_Result = ab_AgPermission
            Case cEnumR.RpIdentifier.r1441 : lb_Result = ab_ListPermission

            Case cEnumR.RpIdentifier.r1602 : lb_Result = ab_AgPermission

            ' Unlisted identifiers are allowed whatever the flags, so the flags restrict only the
            ' identifiers named above.
            Case Else : lb_Result = True

        End Select

        'Exit function
        Return lb_Result

    End Function

#End Region

End Class
