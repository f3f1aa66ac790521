Imports System.Management
Imports RenbeTix.Support

Public Class PGeneral
    ''' <summary>As winmm's PlaySoundA: plays the sound file asynchronously; 0 when it can't.</summary>
    Private Shared Function PlaySound(ByVal lpszSoundName As String, ByVal hModule As Integer, ByVal dwFlags As Integer) As Integer
        Try
            ' Loaded first: a file that can't be read fails here, not later on the playing thread.
            Dim lo_Player As New System.Media.SoundPlayer(lpszSoundName)
            lo_Player.Load()
            lo_Player.Play()
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

#Region " PlayWav "

    Public Shared Sub PlayWav()

        If go_User.Setting_UseSound() Then
            If PlaySound("complete.wav", 0, &H2011) = 0 Then
                Beep()
            End If

        End If

    End Sub

#End Region

#Region " IsDemoDateOK "

    ''' <summary>
    ''' Checks days from the first recorded pay date to the test date. With no pay dates yet, it
    ''' passes and ad_OriginalDate is left unchanged.
    ''' </summary>
    Friend Shared Function IsDemoDateOK(ByVal ae_Mode As cEnum.ProgramMode, ByVal ad_TestDate As Date, ByRef ad_OriginalDate As Date) As Boolean

        Dim loSql As New OleDb.OleDbCommand
        Dim llOK As Boolean

        loSql.Connection = go_Company.Connection
        If ae_Mode = cEnum.ProgramMode.Payroll Then
            loSql.CommandText = "SELECT DISTINCT PayDate FROM aPy ORDER BY PayDate"
        Else
            loSql.CommandText = "SELECT DISTINCT PayDate FROM aPa ORDER BY PayDate"
        End If

        ' The ascending order makes the scalar the earliest pay date.
        If loSql.ExecuteScalar() Is Nothing Then
            llOK = True
        Else
            ad_OriginalDate = CType(loSql.ExecuteScalar(), Date)
            Dim llDayDiff As Long = DateDiff(DateInterval.Day, ad_OriginalDate, ad_TestDate)
            ' Allows 0 to 30 days inclusive. A gap of 30 days passes and 31 fails, and a test date
            ' before the first pay date also fails.
            If llDayDiff > 30 Or llDayDiff < 0 Then
                llOK = False
            Else
                llOK = True
            End If
        End If

        Return llOK

    End Function

#End Region

#Region " GetDiskSpace "

    Public Shared Function GetDiskSpace(ByVal as_Drive As String) As Long

        Dim lnFreeSpace As ULong

        ' The drive is named as in "C:"; DriveInfo stands for WMI's Win32_LogicalDisk. 0 when no drive matches.
        Try
            lnFreeSpace = CULng(New IO.DriveInfo(as_Drive).AvailableFreeSpace)
        Catch ex As Exception
        End Try

        Return CLng(lnFreeSpace.ToString())

    End Function

#End Region

#Region " DoBackup "

    Public Shared Sub DoBackup()

        If go_Program.Persisted.Provider <> cEnumB.Provider.Text Then
            Dim newForm As New frmUtBackup
            newForm.ShowDialog()
        End If

    End Sub

#End Region

#Region " SetRequiredColors "

    ''' <summary>
    ''' Gives the entry fields a form marks as required (Tag "Required") the required-field
    ''' background, in every container of the form.
    ''' </summary>
    Public Shared Sub SetRequiredColors(ByVal ao_Control As Control)

        For Each lo_Control As Control In ao_Control.Controls
            If TypeOf lo_Control.Tag Is String AndAlso CStr(lo_Control.Tag) = "Required" Then
                lo_Control.BackColor = SystemColors.Info
            End If
            SetRequiredColors(lo_Control)
        Next

    End Sub

#End Region

End Class
