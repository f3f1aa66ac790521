' Shows an about dialog filled from a program object passed to the constructor. The Load handler
' copies the program's name, edition, version, employee limit, customer number and data provider
' into labels, and sizes the edition label to its text so the SQL marker sits right after it. A
' counter shared by the click handlers reveals a hidden panel after five clicks on the picture.
' Clicking the panel hides it again and resets the counter.
Imports RenbeTix.Common
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cEnumB

Public Class frmAbout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts picture clicks while the hidden panel is closed, and is reset to zero whenever the
    ''' panel is shown or hidden.
    ''' </summary>
    Private mi_EggCount As Integer
    Private mo_Program As cProgram

    Sub New(ByVal ao_Program As cProgram)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Kept for the Load handler, which reads every displayed value from it, so it must not be
        ' Nothing by then.
        mo_Program = ao_Program
        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim l_Licensees As String
        Dim s As String
        Dim l_Width As Single

        With mo_Program
            Me.Text = " About " & .Name & " " & "2006"
            lblName.Text = .Name & " " & "2006"

            s = EditionAsString(.Edition)
            If .Demo Then
                lblEdition.Text = s & " (TRIAL)" & Chr(13) & Chr(10)
            Else
                lblEdition.Text = s & Chr(13) & Chr(10)
            End If
            ' Measures the rendered width of the edition text in the label's font; Using disposes
            ' the graphics object.
            Using l_Graphics As Graphics = lblEdition.CreateGraphics
                l_Width = l_Graphics.MeasureString(lblEdition.Text, lblEdition.Font).Width()
            End Using
            ' For example, a measured width of 80.4 rounds to 80, which gives a width of 95, so
            ' the SQL label starts 95 pixels right of the edition label's left edge.
            lblEdition.Width = CInt(l_Width) + 15
            lblSQLIsAvailable.Left = lblEdition.Left + lblEdition.Width
            lblSQLIsAvailable.Visible = .SQLIsAvailable
            lblVersionData.Text = .Version & Chr(13) & Chr(10)
            lblMaxData.Text = EmployeeLimitAsString(.EmployeeLimit)

            ' Customer details are hidden in trial mode, though their text is still set.
            lblCustomer.Visible = Not .Demo
            lblCustomerData.Visible = Not .Demo
            lblCustomerData.Text = .CustomerNumber & Chr(13) & Chr(10)

            lblProvider.Visible = .TechSupport
            lblProviderData.Visible = .TechSupport

            ' Any provider value other than JET or SQL is shown as Unknown.
            Select Case .Persisted.Provider
                Case Provider.JET
                    lblProviderData.Text = "JET"
                Case Provider.SQL
                    lblProviderData.Text = "SQL"
                Case Else
                    lblProviderData.Text = "Unknown"
            End Select

            l_Licensees = "RenbeTix" & Chr(13) & Chr(10)
            l_Licensees = l_Licensees & "100 Main Street Suite 1" & Chr(13) & Chr(10)
            l_Licensees = l_Licensees & "Springfield XX 00000" & Chr(13) & Chr(10)
            l_Licensees = l_Licensees & "(555) 555-0100"

            lblRenbeTix.Text = l_Licensees

            mi_EggCount = 0
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pic.Click

        If pnlJoe.Visible Then
            pnlJoe.Visible = False
            mi_EggCount = 0
        Else
            mi_EggCount += 1
            ' The fifth click takes the count from 4 to 5, which shows the panel and restarts the
            ' count.
            If mi_EggCount > 4 Then
                pnlJoe.Location = New Point(68, 56)
                pnlJoe.Visible = True
                mi_EggCount = 0
            End If
        End If

    End Sub

    Private Sub lnk_LinkClicked(ByVal sender As System.Object, _
         ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
         Handles lnk.LinkClicked

        Try
            ' Any exception from opening the link is caught and shown as a warning instead of
            ' propagating.
            Process.Start("http://www.renbetix.example")
        Catch e_Err As Exception
            MessageBox.Show("Unable to open http://www.renbetix.example.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Also handles clicks on two labels, so clicking any of the three closes the panel.
    ''' </summary>
    Private Sub pnlJoe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlJoe.Click, lblLead.Click, lblJoe.Click

        pnlJoe.Visible = False
        mi_EggCount = 0

    End Sub
End Class
