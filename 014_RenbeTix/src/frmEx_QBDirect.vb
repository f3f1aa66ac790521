' Provides a form that sets up an exchange object for the QBXML identifier and shows the stored
' company data file path from that object's settings. Cancel closes the form, and every close pops
' the global form stack. Generate_qbXML builds a qbXML check-add request as indented text from
' literal values.
Imports System.ComponentModel
Imports System.Text
Imports RenbeTix.Support

Public Class frmEx_QBDirect

   ''' <summary>
   ''' Created in the Load handler and Nothing before it, so any member that reads settings must run
   ''' after Load.
   ''' </summary>
   Private mo_Ex As clsEx

   Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()
   End Sub

#Region "  Form Events  "
   ''' <summary>
   ''' The exchange object must exist before the text box is filled, because the path is read
   ''' through its GetSetting.
   ''' </summary>
   Private Sub frmEx_QBDirect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      ' Initialize object
      mo_Ex = New clsEx(cEnumB.ExIdentifier.QBXML)

      ' Setup screen
      Me.txtQBCoFile.Text = mo_Ex.GetSetting("QuickBooks Company Data File", "")
   End Sub

   Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
      Transfer()
   End Sub

   ''' <summary>
   ''' Close raises the Closing event, so Cancel also reaches the form-stack pop below.
   ''' </summary>
   Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
      Me.Close()
   End Sub

   ''' <summary>
   ''' Closing runs for every way the form closes, Cancel or the window's close box, so the stack
   ''' pop is kept here rather than in a button handler.
   ''' </summary>
   Private Sub frmEx_QBDirect_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
      go_FormStack.Pop()
   End Sub
#End Region

   Private Sub Transfer()

   End Sub

   ''' <summary>
   ''' Each line is appended with an indent string that matches its nesting depth, two spaces per
   ''' level. Quotes are written with ChrW(34), and every line except the closing tag ends in
   ''' ControlChars.NewLine.
   ''' </summary>
   Private Function Generate_qbXML() As String
      Dim s_qbXML As String
      Dim sb_qbXML As StringBuilder
      Dim s_2Space As New String(CChar(" "), 2)
      Dim s_4Space As New String(CChar(" "), 4)
      Dim s_6Space As New String(CChar(" "), 6)
      Dim s_8Space As New String(CChar(" "), 8)
      Dim s_10Space As New String(CChar(" "), 10)
      Dim s_12Space As New String(CChar(" "), 12)

      sb_qbXML = New StringBuilder

      ' As of 3/16/05 sample code at intuit.com showed an empty line as the 2nd line of the file.
      ' Deleted that line as it caused QuickBooks and qbXML integration package to fail.

      sb_qbXML.Append("<?xml version=" & ChrW(34) & "1.0" & ChrW(34) & " ?>" & ControlChars.NewLine)
      ' The qbXML processing instruction sets request version 2.0 and follows the XML declaration
      ' directly.
      sb_qbXML.Append("<?qbxml version=" & ChrW(34) & "2.0" & ChrW(34) & "?>" & ControlChars.NewLine)
      sb_qbXML.Append("<QBXML>" & ControlChars.NewLine)
      ' With continueOnError, the message set keeps processing later requests after one fails.
      sb_qbXML.Append(s_2Space & "<QBXMLMsgsRq newMessageSetID = " & ChrW(34) & "DE982375" & ChrW(34) & " onError=" & ChrW(34) & "continueOnError" & ChrW(34) & ">" & ControlChars.NewLine)
      ' The request ID is the literal "2", so each document built here carries the same ID.
      sb_qbXML.Append(s_4Space & "<CheckAddRq requestID = " & ChrW(34) & "2" & ChrW(34) & ">" & ControlChars.NewLine)  ' a unique ID for every request
      sb_qbXML.Append(s_6Space & "<CheckAdd>" & ControlChars.NewLine)
      sb_qbXML.Append(s_8Space & "<AccountRef>" & ControlChars.NewLine)
      sb_qbXML.Append(s_10Space & "<FullName>Payroll Checking</FullName>" & ControlChars.NewLine)
      sb_qbXML.Append(s_8Space & "</AccountRef>" & ControlChars.NewLine)
      sb_qbXML.Append(s_8Space & "<PayeeEntityRef>" & ControlChars.NewLine)
      sb_qbXML.Append(s_10Space & "<FullName>George W Washington</FullName>" & ControlChars.NewLine)
      sb_qbXML.Append(s_8Space & "</PayeeEntityRef>" & ControlChars.NewLine)
      sb_qbXML.Append(s_8Space & "<RefNumber>544</RefNumber>" & ControlChars.NewLine)
      ' TxnDate is written in year-month-day form.
      sb_qbXML.Append(s_8Space & "<TxnDate>2004-07-16</TxnDate>" & ControlChars.NewLine)
      sb_qbXML.Append(s_8Space & "<Address>" & ControlChars.NewLine)
      sb_qbXML.Append(s_10Space & "<Addr1>123 Main Street</Addr1>" & ControlChars.NewLine)
      sb_qbXML.Append(s_10Space & "<City>Podunk</City>" & ControlChars.NewLine)
      sb_qbXML.Append(s_10Space & "<State>VA</State>" & ControlChars.NewLine)
      sb_qbXML.Append(s_10Space & "<PostalCode>12398</PostalCode>" & ControlChars.NewLine)
      sb_qbXML.Append(s_8Space & "</Address>" & ControlChars.NewLine)
      sb_qbXML.Append(s_8Space & "<IsToBePrinted>false</IsToBePrinted>" & ControlChars.NewLine)
      ' One expense line charges the check amount, written with two decimals, to the named expense
      ' account.
      sb_qbXML.Append(s_8Space & "<ExpenseLineAdd>" & ControlChars.NewLine)
      sb_qbXML.Append(s_10Space & "<AccountRef>" & ControlChars.NewLine)
      sb_qbXML.Append(s_12Space & "<FullName>Payroll Expenses</FullName>" & ControlChars.NewLine)
      sb_qbXML.Append(s_10Space & "</AccountRef>" & ControlChars.NewLine)
      sb_qbXML.Append(s_10Space & "<Amount>1001.00</Amount>" & ControlChars.NewLine)
      sb_qbXML.Append(s_8Space & "</ExpenseLineAdd>" & ControlChars.NewLine)
      sb_qbXML.Append(s_6Space & "</CheckAdd>" & ControlChars.NewLine)
      sb_qbXML.Append(s_4Space & "</CheckAddRq>" & ControlChars.NewLine)
      sb_qbXML.Append(s_2Space & "</QBXMLMsgsRq>" & ControlChars.NewLine)
      sb_qbXML.Append("</QBXML>")

      s_qbXML = sb_qbXML.ToString

      Return s_qbXML
   End Function

End Class
