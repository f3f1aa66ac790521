''' <summary>
''' The date range of a report of the cRx family (cRxBase.Base_GetPeriod): start and end date,
''' and the text the report prints for the range. The range starts on the first and ends on the
''' last day of the current month of the program year.
''' </summary>
Public Class frmRxDates
    Inherits System.Windows.Forms.Form

    Private me_Identifier As cEnumR.RpIdentifier
    Private me_AllowableDates As cEnumB.RpAllowableDates
    Private me_DefaultDates As cEnumB.RpDefaultDates
    Private md_DateStart As Date
    Private md_DateEnd As Date
    Private ms_DateString As String

    Friend Sub New(ByVal ae_Identifier As cEnumR.RpIdentifier, _
                   ByVal ae_AllowableDates As cEnumB.RpAllowableDates, _
                   ByVal ae_DefaultDates As cEnumB.RpDefaultDates)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        me_Identifier = ae_Identifier
        me_AllowableDates = ae_AllowableDates
        me_DefaultDates = ae_DefaultDates
    End Sub

    Public ReadOnly Property DateStart() As Date
        Get
            Return md_DateStart
        End Get
    End Property

    Public ReadOnly Property DateEnd() As Date
        Get
            Return md_DateEnd
        End Get
    End Property

    Public ReadOnly Property DateString() As String
        Get
            Return ms_DateString
        End Get
    End Property

    Private Sub frmRxDates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ld_Start As Date = DateSerial(CInt(go_Program.Year), Month(Today), 1)

        dtpStart.Value = ld_Start
        dtpEnd.Value = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, ld_Start))
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If dtpEnd.Value.Date < dtpStart.Value.Date Then
            MessageBox.Show("The ending date must not be before the beginning date.", "Invalid Date Range", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If me_AllowableDates = cEnumB.RpAllowableDates.AllowQuarterDate And Not cGen.Quarter(dtpStart.Value) = cGen.Quarter(dtpEnd.Value) Then
            MessageBox.Show("The beginning and ending dates must be in the same quarter.", "Invalid Date Range", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        md_DateStart = dtpStart.Value.Date
        md_DateEnd = dtpEnd.Value.Date
        If md_DateStart = md_DateEnd Then
            ms_DateString = Format(md_DateStart, go_Company.DateFormat)
        Else
            ms_DateString = Format(md_DateStart, go_Company.DateFormat) & " - " & Format(md_DateEnd, go_Company.DateFormat)
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
