' Builds the fixed-width submitter "B" record for an annual magnetic-media wage filing.
' Process_ICESA_B reads submitter details from the "Mag Media Submitter" settings and picks each
' field's content from go_RpController.Identifier. It starts from a 275-space buffer and inserts
' each field at its absolute offset, working left to right, so each later offset assumes the
' earlier fields filled their slots. A missing or invalid setting does not stop the build: each
' problem adds one message to the shared ms_Log array through mi_LogIndex. The record is cut to
' 275 characters, or 276 for IL, before it is returned.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Text
Imports RenbeTix.Support

Partial Public Class frmMMProcess
    Inherits System.Windows.Forms.Form

    '' Log variables

#Region "ICESA-B Record"

    ''' <summary>
    ''' Insert shifts text to the right instead of overwriting it. A value shorter than its slot is
    ''' therefore padded by the pre-filled spaces that follow it, and the closing Length assignment
    ''' drops the spaces pushed past the end.
    ''' </summary>
    Private Function Process_ICESA_B() As StringBuilder

        ' Top record process

        ' Used by: AL, AR, DC, IA, IL, TX, VA, WA

        Dim sbValue As New StringBuilder(New String(" "c, 275))
        ' Scratch value reused for every field before it is inserted.
        Dim sData As String


        ' Add the literal "B"
        sbValue.Insert(0, "B")

        ' Add the tax year
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ARAnnualKPL
                ' For AR the four-character year slot holds the end month plus "06". For example,
                ' a DateEnd in March gives "03" & "06" = "0306".
                sData = go_RpController.DateEnd.Month.ToString.PadLeft(2, "0"c)
                sbValue.Insert(1, sData & "06")
            Case cEnumR.RpIdentifier.PAAnnualKPL
                ' PA leaves the year slot blank.
                sbValue.Insert(1, "    ")
            Case Else
                sbValue.Insert(1, "2006")
        End Select

        ' Add the submitter's FEIN or PA account number
        If go_RpController.Identifier = cEnumR.RpIdentifier.PAAnnualKPL Then
            ' The PA account number is inserted as stored, with no check and no padding.
            sData = go_Program.GetSetting("Mag Media Submitter", "PA Account", "")
        Else
            sData = go_Program.GetSetting("Mag Media Submitter", "FEIN", "").Replace("-", "")
            ' Dashes are removed first, so "12-3456789" becomes the 9 characters "123456789" and
            ' fills offsets 5 to 13. A False result only logs an error, and the value is still
            ' inserted.
            If EINCheck(sData, True) = False Then
                ' Each logged error grows ms_Log by one element and stores its message at the new
                ' last index.
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "Error: Missing or invalid submitter FEIN."
            End If
        End If

        ' Whatever sData holds, the next field is inserted at offset 14.
        sbValue.Insert(5, sData)

        ' Add Software Unique Number
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ARAnnualKPL
                ' AR reads the "AL Computer" setting. Any identifier not listed gets an empty
                ' value, which becomes eight blanks.
                sData = go_Program.GetSetting("Mag Media Submitter", "AL Computer", "")
            Case cEnumR.RpIdentifier.DCAnnualKPL
                sData = go_Program.GetSetting("Mag Media Submitter", "DC Computer", "")
            Case cEnumR.RpIdentifier.IAAnnualKPL
                sData = go_Program.GetSetting("Mag Media Submitter", "IA Computer", "")
            Case cEnumR.RpIdentifier.WAAnnualKPL
                sData = go_Program.GetSetting("Mag Media Submitter", "WA Computer", "")
            Case cEnumR.RpIdentifier.TXAnnualKPL
                sData = go_Program.GetSetting("Mag Media Submitter", "TX Computer", "")
            Case Else
                sData = ""
        End Select

        ' Padding to 8 fills offsets 14 to 21 before the media type is inserted at 22.
        sData = sData.PadRight(8, " "c).ToUpper
        sbValue.Insert(14, sData)

        ' Add media type
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.DCAnnualKPL
                sData = go_Program.GetSetting("Mag Media Submitter", "DC Media", "Disk")
                ' Only the exact stored text "Disk" maps to "D ". Any other stored value gives
                ' "CD".
                If sData = "Disk" Then
                    sData = "D "
                Else
                    sData = "CD"
                End If
            Case cEnumR.RpIdentifier.WAAnnualKPL
                sData = "NL"
            Case cEnumR.RpIdentifier.IAAnnualKPL
                sData = "AL"
            Case Else
                sData = "  "
        End Select

        sbValue.Insert(22, sData)

        ' Add null designated indicator
        sbValue.Insert(24, " ")

        ' Add reserved field
        sbValue.Insert(25, "  ")

        ' Add language code
        If go_RpController.Identifier = cEnumR.RpIdentifier.PAAnnualKPL Then
            ' PA leaves the three-character language code blank.
            sData = "   "
        Else
            sData = "ASC"
        End If

        sbValue.Insert(27, sData)

        ' Add reserved field with submitter's contact information
        Select Case go_RpController.Identifier

            Case cEnumR.RpIdentifier.PAAnnualKPL
                ' Add the submitter's phone number
                sData = go_Program.GetSetting("Mag Media Submitter", "Telephone", "").ToUpper
                ' A blank telephone number is logged, but the value is still inserted unpadded at
                ' offset 30, and the prefilled spaces cover the rest of the slot up to 54.
                If sData.Trim.Length = 0 Then
                    mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = "Error: Submitter's contact telephone number is missing."
                End If

                sbValue.Insert(30, sData)

                ' Add the submitter's contact name
                sData = go_Program.GetSetting("Mag Media Submitter", "Contact", "").ToUpper
                ' The contact name is cut, then padded, to exactly 30 characters, so it fills
                ' offsets 54 to 83.
                If sData.Length > 30 Then
                    sData = sData.Substring(0, 30)
                End If
                sData = sData.PadRight(30, " "c)

                If sData.Trim.Length = 0 Then
                    mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = "Error: Submitter's contact name is missing."
                End If
                ' The 62-space filler then runs from 84 to 145, so this branch ends at the same
                ' offset, 146, as the non-PA branch.
                sbValue.Insert(54, sData)
                ' Filler
                sbValue.Insert(84, New String(" "c, 62))

            Case Else

                ' Filler
                sbValue.Insert(30, "  ")
                ' Four blanks cover offsets 30 to 33 ahead of the four-character indicator at 34.
                sbValue.Insert(32, "  ")

                ' Foreign address indicator, blank if U.S. address
                Select Case go_RpController.Identifier
                    ' AR gets blanks and every other identifier here gets "UTAX". PA never reaches
                    ' this inner Select.
                    Case cEnumR.RpIdentifier.ARAnnualKPL, cEnumR.RpIdentifier.PAAnnualKPL
                        sData = "    "
                    Case Else
                        sData = "UTAX"
                End Select

                ' The 108-space filler covers offsets 38 to 145, so the name field starts at 146.
                sbValue.Insert(34, sData)
                ' Filler
                sbValue.Insert(38, New String(" "c, 108))

        End Select

        ' Add the submitter's name
        If go_RpController.Identifier = cEnumR.RpIdentifier.ARAnnualKPL Then
            ' AR blanks the submitter name, delivery address, city, state and ZIP fields.
            sData = New String(" "c, 44)
        Else
            sData = go_Program.GetSetting("Mag Media Submitter", "Name", "").ToUpper
            If sData.Length > 44 Then
                sData = sData.Substring(0, 44)
            End If
        End If

        ' The name is cut to 44 characters, occupying offsets 146 to 189.
        sbValue.Insert(146, sData)

        ' Add the submitter's delivery address
        If go_RpController.Identifier = cEnumR.RpIdentifier.ARAnnualKPL Then
            sData = New String(" "c, 35)
        Else
            sData = go_Program.GetSetting("Mag Media Submitter", "Delivery", "").ToUpper
            If sData.Length > 35 Then
                sData = sData.Substring(0, 35)
            End If

            If sData.Trim.Length = 0 Then
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "Error: Submitter's delivery address is missing."
            End If
        End If

        ' The delivery address is cut to 35 characters, occupying offsets 190 to 224.
        sbValue.Insert(190, sData)

        ' Add the submitter's city
        If go_RpController.Identifier = cEnumR.RpIdentifier.ARAnnualKPL Then
            sData = New String(" "c, 20)
        ElseIf go_RpController.Identifier = cEnumR.RpIdentifier.WAAnnualKPL Then
            ' For WA add the submitter's e-mail address
            sData = go_Program.GetSetting("Mag Media Submitter", "Email", "")
            ' For WA the e-mail is padded to 50 characters, then cut to 50, so it fills offsets
            ' 225 to 274 exactly. That is why WA skips the state, ZIP, transmission and reserved
            ' fields below.
            sData = sData.PadRight(50, " "c)
            If sData.Length > 50 Then
                sData = sData.Substring(0, 50)
            End If
        Else
            sData = go_Program.GetSetting("Mag Media Submitter", "City", "").ToUpper
            If sData.Length > 20 Then
                sData = sData.Substring(0, 20)
            End If
            ' For non-WA filings the city is cut to 20 characters (offsets 225 to 244), and a
            ' blank city is logged.
            If sData.Trim.Length = 0 Then
                mi_LogIndex += 1
                ReDim Preserve ms_Log(mi_LogIndex)
                ms_Log(mi_LogIndex) = "Error: Submitter's delivery address is missing."
            End If
        End If

        sbValue.Insert(225, sData)

        ' Add the submitter's state
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ARAnnualKPL
                sData = New String(" "c, 2)
                sbValue.Insert(245, sData)
            Case cEnumR.RpIdentifier.WAAnnualKPL
                ' State NOT required for WA
            Case Else
                sData = go_Program.GetSetting("Mag Media Submitter", "State", "").ToUpper
                ' The state is inserted as read, with no length check. Offsets 245 to 246 are
                ' expected.
                If sData.Trim.Length = 0 Then
                    mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = "Error: Submitter's state is missing."
                End If
                sbValue.Insert(245, sData)
        End Select

        ' Add the submitter's state
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.WAAnnualKPL
                ' NOT required for WA
            Case Else
                ' Add State 2 digit code + 3 digit zip
                sbValue.Insert(247, New String(" "c, 5))
        End Select

        ' Add the submitter's ZIP code
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ARAnnualKPL
                sData = New String(" "c, 5)
                sbValue.Insert(252, sData)
            Case cEnumR.RpIdentifier.WAAnnualKPL
                'ZIP NOT required for WA
            Case Else
                ' ZipSplit is called with 5 to get the main ZIP part, and its result is logged
                ' unless it holds exactly five non-blank characters.
                sData = ZipSplit(5, go_Program.GetSetting("Mag Media Submitter", "Postal Code", ""))
                If sData.Trim.Length <> 5 Then
                    mi_LogIndex += 1
                    ReDim Preserve ms_Log(mi_LogIndex)
                    ms_Log(mi_LogIndex) = "Error: Submitter's postal code is missing or invalid."
                End If

                sbValue.Insert(252, sData)
        End Select

        ' Add the submitter's 4 digit ZIP code extension
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ARAnnualKPL
                sData = New String(" "c, 5)
                sbValue.Insert(257, sData)
            Case cEnumR.RpIdentifier.WAAnnualKPL
                'ZIP NOT required for WA
            Case Else
                ' ZipSplit is called with 4 for the extension. Only a four-character result gets
                ' the "-" prefix, making five characters for offsets 257 to 261.
                sData = ZipSplit(4, go_Program.GetSetting("Mag Media Submitter", "Postal Code", ""))
                If sData.Length = 4 Then
                    ' A result of any other length is inserted unchanged, and an empty result
                    ' leaves the slot to the padding spaces.
                    sData = "-" & sData
                End If

                sbValue.Insert(257, sData)
        End Select

        ' Add type of transmission
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ILAnnualKPL
                ' Only the exact setting value "Modem" selects "ED". Any other value, or the
                ' default "Disk", gives "D3".
                If go_Program.GetSetting("Mag Media Submitter", "IL Filing Type", "Disk") = "Modem" Then
                    sData = "ED"
                Else
                    sData = "D3"
                End If
                sbValue.Insert(262, sData)
            Case cEnumR.RpIdentifier.WAAnnualKPL
                ' Nothing for WA
            Case Else
                sData = "  "
                sbValue.Insert(262, sData)
        End Select

        ' Add reserved
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.WAAnnualKPL
                ' Nothing for WA
            Case Else
                ' Eleven blanks take the record from offset 264 to 275.
                sbValue.Insert(264, New String(" "c, 11))
        End Select

        ' Add the required space
        sbValue.Insert(275, " ")

        ' Adjust max length
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.ILAnnualKPL
                ' IL keeps 276 characters, including the space at 275. Every other filing is cut
                ' to 275, which removes that space and all the shifted padding.
                sbValue.Length = 276

            Case Else
                sbValue.Length = 275

        End Select

        ' The caller receives the builder itself, not a string.
        Return sbValue

    End Function


#End Region

End Class
