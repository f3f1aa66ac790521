' Lists payable items (payroll, Form 1099, tax deposits and deduction payments) for one checking
' account and date range, and prints or displays checks and summaries, or emails summaries, for
' the rows the user selects. FillCkAccounts loads the account combo, and selecting an account
' builds mo_CkAct, proposes the next check number and a date range, then calls Fill. Fill queries
' up to four tables into CkAL, sorts it through the shared me_Sort that CkItemType.CompareTo
' reads, and writes each item into lsv as a row whose sub-items carry ids and flags as text. Each
' output button first calls NextNumber, which builds a new go_RpController seeded with the typed
' check number, then feeds it the selected rows. SaveCkAct later stores the controller's number
' minus one as the account's last check number, either directly or from VisibleChanged when the
' form reappears.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports System.Threading
Imports RenbeTix.Support

Public Class frmCkSel

  ''' <summary>
  ''' Registers a default instance the first time one is built, either while DefInstance is creating
  ''' it or when this form is the start-up form.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    If m_vb6FormDefInstance Is Nothing Then
      If m_InitializingDefInstance Then
        m_vb6FormDefInstance = Me
      Else
        ' The reflection lookup is wrapped so that any failure just leaves no default instance
        ' registered; the empty Catch swallows it.
        Try
          'For the start-up form, the first instance created is the default instance.
          If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
            m_vb6FormDefInstance = Me
          End If
        Catch
        End Try
      End If
    End If

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    Me.MdiParent = fMain
  End Sub

  ''' <summary>
  ''' Lazily creates the form when there is no default instance or the stored one has been disposed.
  ''' The flag set around New tells the constructor to register itself.
  ''' </summary>
  Public Shared Property DefInstance() As frmCkSel
    Get
      If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
        m_InitializingDefInstance = True
        m_vb6FormDefInstance = New frmCkSel
        m_InitializingDefInstance = False
      End If
      DefInstance = m_vb6FormDefInstance
    End Get
    Set(ByVal Value As frmCkSel)
      m_vb6FormDefInstance = Value
    End Set
  End Property

#Region " Instance Declarations "

  ''' <summary>
  ''' False while the account combo is being refilled and until Load ends; Fill exits at once while
  ''' it is False.
  ''' </summary>
  Private mb_InitComplete As Boolean
  ''' <summary>
  ''' Set by a successful NextNumber and cleared by SaveCkAct. VisibleChanged uses it to store the
  ''' check number once a report form has been shown and the user returns here.
  ''' </summary>
  Private mb_SaveCkAct As Boolean
  ''' <summary>
  ''' The account chosen in cboCkAct. It is rebuilt on each selection change and must be set before
  ''' any output button or SaveCkAct runs.
  ''' </summary>
  Private mo_CkAct As Check.cCkAct
  ''' <summary>
  ''' Holds boxed CkItemType values built by Fill; ArrayList.Sort calls their CompareTo.
  ''' </summary>
  Private CkAL As New ArrayList
  ''' <summary>
  ''' Shared so the CkItemType structure, which holds no reference to the form, can read the current
  ''' sort key inside CompareTo. Its default 0 matches no case there, and every comparison then
  ''' returns 0.
  ''' </summary>
  Private Shared me_Sort As ppCkItemField
  ''' <summary>
  ''' Its values are the Ids of the cboShow entries, and Fill uses it to decide which of the four
  ''' queries run. The default 0 runs none of them, which leaves the list empty.
  ''' </summary>
  Private Shared me_Show As ppCkItemShow
  Private Shared m_vb6FormDefInstance As frmCkSel
  Private Shared m_InitializingDefInstance As Boolean

  ''' <summary>
  ''' The numbers are stored as cListItem Ids in cboShow and converted back in
  ''' cboShow_SelectedIndexChanged, so they must stay in step with Fill's tests.
  ''' </summary>
  Private Enum ppCkItemShow
    All = 1
    WithoutNumbers = 2
    WithNumbers = 3
    Payroll = 4
    Form1099 = 5
    Deposits = 6
    Payments = 7
  End Enum

  ''' <summary>
  ''' Used both as cboSort Ids and as the keys chosen by lsv_ColumnClick.
  ''' </summary>
  Private Enum ppCkItemField
    CheckNumber = 1
    ItemType = 2
    CheckDate = 3
    Payee = 4
    Amount = 5
    UserSelected = 6
  End Enum

  ''' <summary>
  ''' Chooses which report identifier NextNumber passes to the new controller.
  ''' </summary>
  Private Enum ppCheckOrSummary
    Check = 1
    Summary = 2
    Email = 3
  End Enum

  ''' <summary>
  ''' One row of the list before display. CompareTo gives the order that CkAL.Sort produces.
  ''' </summary>
  Private Structure CkItemType
    Implements IComparable
    Public Id As Integer
    Public IdItem As Integer
    Public SelectFrom As cEnumB.SelectFrom
    Public CheckNumber As Integer
    Public ItemType As cEnumB.CkFamily
    Public CheckDate As Date
    Public Payee As String
    Public Amount As Decimal
    Public IsPrintable As Boolean
    Public HasPermission As Boolean
    ''' <summary>
    ''' The list position from the employee, recipient or deposit record. It is used only by the
    ''' UserSelected sort.
    ''' </summary>
    Public ListPosition As Integer

    ''' <summary>
    ''' Compares on the key in me_Sort, then breaks ties in a fixed order per key. Example for
    ''' CheckNumber: two items both numbered -1 on the same date and of the same type fall back to
    ''' String.Compare on Payee. Because unnumbered items are negative, they sort ahead of numbered
    ''' ones. Where the chain ends in 0, ArrayList.Sort is not stable, so such items can appear in
    ''' any order.
    ''' </summary>
    Private Function IComparable_CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
      Dim loCkItemTypeCompare As CkItemType = CType(obj, CkItemType)
      Dim ldComparePayee As Integer
      Select Case CType(me_Sort, ppCkItemField)
        Case ppCkItemField.CheckNumber
          'Sort by CheckNumber
          If Me.CheckNumber > loCkItemTypeCompare.CheckNumber Then
            Return 1
          ElseIf Me.CheckNumber = loCkItemTypeCompare.CheckNumber Then
            If Me.CheckDate > loCkItemTypeCompare.CheckDate Then
              Return 1
            ElseIf Me.CheckDate = loCkItemTypeCompare.CheckDate Then
              If Me.ItemType > loCkItemTypeCompare.ItemType Then
                Return 1
              ElseIf Me.ItemType = loCkItemTypeCompare.ItemType Then
                Return String.Compare(Me.Payee, loCkItemTypeCompare.Payee)
              Else
                Return -1
              End If
            Else
              Return -1
            End If
          Else
            Return -1
          End If

        ' Within the same type, the date breaks ties, and then the payee does.
        Case ppCkItemField.ItemType
          If Me.ItemType > loCkItemTypeCompare.ItemType Then
            Return 1
          ElseIf Me.ItemType = loCkItemTypeCompare.ItemType Then
            If Me.CheckDate > loCkItemTypeCompare.CheckDate Then
              Return 1
            ElseIf Me.CheckDate = loCkItemTypeCompare.CheckDate Then
              Return String.Compare(Me.Payee, loCkItemTypeCompare.Payee)
    Else
      Return -1
    End If
          Else
            Return -1
          End If

        Case ppCkItemField.CheckDate
          'Sort by Payment Date
          If Me.CheckDate > loCkItemTypeCompare.CheckDate Then
            Return 1
          ElseIf Me.CheckDate = loCkItemTypeCompare.CheckDate Then
            If Me.ItemType > loCkItemTypeCompare.ItemType Then
              Return 1
            ElseIf Me.ItemType = loCkItemTypeCompare.ItemType Then
              Return String.Compare(Me.Payee, loCkItemTypeCompare.Payee)
            Else
              Return -1
            End If
          Else
            Return -1
          End If


        ' String.Compare uses the current culture. Equal payees are then ordered by date and then
        ' by type.
        Case ppCkItemField.Payee
          'Sort by Payee
          ldComparePayee = String.Compare(Me.Payee, loCkItemTypeCompare.Payee)
          If ldComparePayee = 0 Then
            If Me.CheckDate > loCkItemTypeCompare.CheckDate Then
              Return 1
            ElseIf Me.CheckDate = loCkItemTypeCompare.CheckDate Then
              If Me.ItemType > loCkItemTypeCompare.ItemType Then
                Return 1
              ElseIf Me.ItemType = loCkItemTypeCompare.ItemType Then
                Return 0
              Else
                Return -1
              End If
            Else
              Return -1
            End If
          Else
            Return ldComparePayee
          End If

        ' Ties on amount are broken only by date. Equal amount and date compare as equal whatever
        ' the payee.
        Case ppCkItemField.Amount
          'Sort by Amount
          If Me.Amount > loCkItemTypeCompare.Amount Then
            Return 1
          ElseIf Me.Amount = loCkItemTypeCompare.Amount Then
            If Me.CheckDate > loCkItemTypeCompare.CheckDate Then
              Return 1
            ElseIf Me.CheckDate = loCkItemTypeCompare.CheckDate Then
              Return 0
            Else
              Return -1
            End If
          Else
            Return -1
          End If

        ' Groups items by family first, then follows each record's stored ListPosition, then the
        ' date.
        Case ppCkItemField.UserSelected
          'Sort by Check Type and then ListPosition
          If Me.ItemType > loCkItemTypeCompare.ItemType Then
            Return 1
          ElseIf Me.ItemType = loCkItemTypeCompare.ItemType Then
            If Me.ListPosition > loCkItemTypeCompare.ListPosition Then
              Return 1
            ElseIf Me.ListPosition = loCkItemTypeCompare.ListPosition Then
              If Me.CheckDate > loCkItemTypeCompare.CheckDate Then
                Return 1
              ElseIf Me.CheckDate = loCkItemTypeCompare.CheckDate Then
                Return 0
              Else
                Return -1
              End If
            Else
              Return -1
            End If
          Else
            Return -1
          End If
      End Select
    End Function
  End Structure

#End Region
#Region " Help Handlers "

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    cGenB.ShowHelpTopic(fMain, "CkSel")
  End Sub

#End Region

#Region " Button Handlers "


  ''' <summary>
  ''' FillCkAccounts clears mb_InitComplete, so the account-change handler's Fill does nothing. The
  ''' flag is restored here and Fill is called explicitly to rebuild the list.
  ''' </summary>
  Private Sub btnCkAct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCkAct.Click
    Dim loForm As frmCkActMod
    loForm = New frmCkActMod(mo_CkAct)
    If loForm.ShowDialog(Me) = DialogResult.OK Then
      Call FillCkAccounts()
      Me.mb_InitComplete = True
      Fill()
    End If
  End Sub

  ''' <summary>
  ''' An IdCkStyle of 0 means the account has no check style yet. The user must pick one in
  ''' frmCkSelStyle, or the action is abandoned.
  ''' </summary>
  Private Sub btnCheckDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckDisplay.Click
    Dim loForm As frmCkSelStyle
    If mo_CkAct.IdCkStyle = 0 Then
      loForm = New frmCkSelStyle(mo_CkAct)
      loForm.ShowDialog()
      If loForm.DialogResult <> DialogResult.OK Then
        Exit Sub
      End If
    End If

    If NextNumber(ppCheckOrSummary.Check) Then
      Dim loItem As ListViewItem
      Dim loListItem As cListItem
      Dim loMsg As String

      ' Sub-item 4 holds IsPrintable as "True" or "False". The warning is shown only for a single
      ' selection; with several rows selected, non-printable ones are skipped silently.
      If Me.lsv.SelectedItems.Count = 1 Then
        loItem = lsv.SelectedItems(0)
        If Not CBool(loItem.SubItems(4).Text) Then
          loMsg = "A check for this item cannot be generated because " & _
              "the amount is zero or negative.  You can generate a plain-paper " & _
              "summary." & vbCrLf & vbCrLf
          loMsg &= "If you do want to generate a check for this item then you will need " & _
              "to modify the checking account setup and select the option to " & _
              "generate a check even when the amount is zero or negative."
          MessageBox.Show(loMsg, "Amount Zero or Negative", MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Exit Sub
        End If
      End If

            ' Each queued cListItem carries the type name (sub-item 8) as its display, the record
            ' Id, and the item family (sub-item 2) as IdAux.
            For Each loItem In lsv.SelectedItems
                If CBool(loItem.SubItems(4).Text) Then
                    loListItem = New cListItem(loItem.SubItems(8).Text, _
                        True, CInt(loItem.SubItems(0).Text), CInt(loItem.SubItems(2).Text))
                    go_RpController.Items.Add(loListItem)
                End If
            Next

            ' The first queued item supplies the family and Id used for Generate. The form is
            ' pushed onto go_FormStack before the report is shown, and mb_SaveCkAct stays set from
            ' NextNumber, so VisibleChanged saves the number when this form is visible again.
            If go_RpController.Items.Count > 0 Then
                go_RpController.ItemFamily = CType(go_RpController.Items(0), cListItem).IdAux
                go_RpController.IdItem = CType(go_RpController.Items(0), cListItem).Id
                go_RpController.Generate()
                go_RpController.PrintAll = True
                go_RpController.Display()
                go_FormStack.Push(Me)
            End If
        End If
  End Sub

  ''' <summary>
  ''' Prints checks directly for the selected rows. Unlike Display, it requires both the printable
  ''' flag and the permission flag (sub-items 4 and 5) on each row.
  ''' </summary>
  Private Sub btnCheckPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckPrint.Click
    Dim loForm As frmCkSelStyle
    If mo_CkAct.IdCkStyle = 0 Then
      loForm = New frmCkSelStyle(mo_CkAct)
      loForm.ShowDialog()
      If loForm.DialogResult <> DialogResult.OK Then
        Exit Sub
      End If
    End If

    Dim loItem As ListViewItem
    Dim loMsg As String

    ' These permission and amount messages appear only when exactly one item is selected. With
    ' several selected, the loop below skips items that are not printable or not permitted
    ' without a message.
    If Me.lsv.SelectedItems.Count = 1 Then
      loItem = lsv.SelectedItems(0)

      If Not CBool(loItem.SubItems(5).Text) Then
        loMsg = "You don't have permission to print this check.  Check with your system administrator."
        MessageBox.Show(loMsg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Exit Sub
      End If

      If Not CBool(loItem.SubItems(4).Text) Then
        loMsg = "A check for this item cannot be generated because " & _
            "the amount is zero or negative.  You can generate a plain-paper " & _
            "summary." & vbCrLf & vbCrLf
        loMsg &= "If you do want to generate a check for this item then you will need " & _
            "to modify the checking account setup and select the option to " & _
            "generate a check even when the amount is zero or negative."
        MessageBox.Show(loMsg, "Amount Zero or Negative", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Exit Sub
      End If
    End If

    ' These company settings control an optional pause during long print runs. With the defaults,
    ' when the option is on, the loop sleeps 20 seconds after every 5th printed check, and the
    ' counter then resets to 0.
    Dim lbPrintOption As Boolean = CBool(go_Company.GetSetting("Check Options", "Printing Pause Option", "0"))
    Dim liPrintDelay As Integer = CInt(go_Company.GetSetting("Check Options", "Printing Pause Delay", "20"))
    Dim liPrintInterval As Integer = CInt(go_Company.GetSetting("Check Options", "Printing Pause Interval", "5"))

    ' NextNumber must succeed first, because it creates go_RpController and seeds MiscIntA with
    ' the typed number.
    If NextNumber(ppCheckOrSummary.Check) Then
      Dim liCount As Integer = 0
      For Each loItem In lsv.SelectedItems
        If CBool(loItem.SubItems(4).Text) AndAlso CBool(loItem.SubItems(5).Text) Then
          go_RpController.ItemFamily = CInt(loItem.SubItems(2).Text)
          go_RpController.IdItem = CInt(loItem.SubItems(0).Text)
          go_RpController.Generate()
          go_RpController.PrintAll = True
          go_RpController.PrintOnPaper()
          ' Once the controller reports it is not OK to print, the remaining selected rows are
          ' skipped. The check number is still saved below.
          If Not go_RpController.IsOKtoPrint Then Exit For
          Me.Refresh()
          If lbPrintOption Then
            liCount = liCount + 1
            If liCount >= liPrintInterval Then
              Cursor.Current = Cursors.WaitCursor
              Thread.Sleep(liPrintDelay * 1000)
              liCount = 0
            End If
          End If
        End If
      Next
      ' SaveCkAct stores MiscIntA minus one as the last number. The text box then shows that value
      ' plus one, so it ends up equal to MiscIntA.
      Call Me.SaveCkAct()
      Me.txtNumber.Text = CStr(mo_CkAct.LastCheckNumber + 1)
      Fill()
    End If
  End Sub

  ''' <summary>
  ''' After the options dialog closes, a fresh cCkAct is read from the database for the selected
  ''' account to refresh the displayed next number. mo_CkAct itself is not replaced.
  ''' </summary>
  Private Sub btnCheckOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOption.Click
    Dim loForm As frmCkOptionsChecks
    'Call up Individual Check Options Form
    loForm = New frmCkOptionsChecks(cEnum.ProgramMode.CkAdd, mo_CkAct.IdCkStyle)
    loForm.ShowDialog()

    Dim liCkAct As Integer = CType(Me.cboCkAct.SelectedItem, cListItem).Id
    Dim loCkAct As New Check.cCkAct(go_Company.Connection, liCkAct)
    'Assign a Next Check Number to form
    Me.txtNumber.Text = CStr(loCkAct.LastCheckNumber + 1)
  End Sub

  ''' <summary>
  ''' Summaries on plain paper are queued for every selected row, with no printable or permission
  ''' test. The number is saved later through VisibleChanged.
  ''' </summary>
  Private Sub btnSummaryDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSummaryDisplay.Click
    If Me.NextNumber(ppCheckOrSummary.Summary) Then
      Dim loItem As ListViewItem
      Dim loListItem As cListItem

      For Each loItem In lsv.SelectedItems

                loListItem = New cListItem(loItem.SubItems(8).Text, _
                    True, CInt(loItem.SubItems(0).Text), CInt(loItem.SubItems(2).Text))
                go_RpController.Items.Add(loListItem)
            Next

            If go_RpController.Items.Count > 0 Then
                go_RpController.ItemFamily = CType(go_RpController.Items(0), cListItem).IdAux
                go_RpController.IdItem = CType(go_RpController.Items(0), cListItem).Id
                go_RpController.Generate()
                go_RpController.PrintAll = True
                go_RpController.Display()
                go_FormStack.Push(Me)
            End If
        End If
    End Sub

  ''' <summary>
  ''' Prints one summary per selected row, with no printable or permission filter. The controller's
  ''' OK state is not checked inside the loop.
  ''' </summary>
  Private Sub btnSummaryPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSummaryPrint.Click
    If Me.NextNumber(ppCheckOrSummary.Summary) Then
      Dim loItem As ListViewItem
      For Each loItem In lsv.SelectedItems
        go_RpController.ItemFamily = CInt(loItem.SubItems(2).Text)
        go_RpController.IdItem = CInt(loItem.SubItems(0).Text)
        go_RpController.Generate()
        go_RpController.PrintAll = True
        go_RpController.PrintOnPaper()
      Next
      Call Me.SaveCkAct()
      Me.txtNumber.Text = CStr(mo_CkAct.LastCheckNumber + 1)
      Fill()
    End If
  End Sub

  ''' <summary>
  ''' Sends one summary email per selected row. The optional "Email" "Delay" setting gives a pause
  ''' in seconds between messages, and 0 means no pause.
  ''' </summary>
  Private Sub btnSummaryEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSummaryEmail.Click
    Dim loItem As ListViewItem
    Dim liDelay As Integer
    liDelay = CInt(go_Program.GetSetting("Email", "Delay", "0"))
    Cursor.Current = Cursors.WaitCursor
    ' The progress bar is started before NextNumber is validated. ProgressEnd below runs on both
    ' paths, so it is always closed.
    fMain.ProgressStart("Sending Email:", lsv.SelectedItems.Count)
    Dim liCount As Integer = 0
    If Me.NextNumber(ppCheckOrSummary.Email) Then
      For Each loItem In lsv.SelectedItems
        fMain.ProgressUpdate(liCount, "")
        liCount = liCount + 1
        go_RpController.ItemFamily = CInt(loItem.SubItems(2).Text)
        go_RpController.IdItem = CInt(loItem.SubItems(0).Text)
        go_RpController.Generate()
        go_RpController.PrintAll = True
        go_RpController.SendEmail(False)
        If liDelay > 0 Then
          Thread.Sleep(liDelay * 1000)
        End If
      Next
      Call Me.SaveCkAct()
      Me.txtNumber.Text = CStr(mo_CkAct.LastCheckNumber + 1)
      Fill()
    End If
    fMain.ProgressEnd()
    Cursor.Current = Cursors.Default
    ' Display runs even when NextNumber failed. In that case it uses whichever controller
    ' go_RpController already holds, if any.
    If go_RpController IsNot Nothing Then go_RpController.Display()
  End Sub

#End Region

  Private Sub btnSummaryOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSummaryOption.Click
    Dim loForm As frmCkOptionsSummaries
    'Call up Multiple Summary Options Form
    loForm = New frmCkOptionsSummaries(cEnum.ProgramMode.CkAdd)
    loForm.ShowDialog()
  End Sub

  ''' <summary>
  ''' Prepares go_RpController for one output run. It returns False, without touching the save flag,
  ''' when the number text is not numeric or when the new controller is not OK to print.
  ''' </summary>
  Private Function NextNumber(ByVal ae_CheckOrSummary As ppCheckOrSummary) As Boolean
    ' IsNumeric accepts text that CInt can convert. Anything else shows the warning and stops the
    ' action before any controller is created.
    If IsNumeric(Me.txtNumber.Text) Then
      Dim liNextCkNumber As Integer = CInt(Me.txtNumber.Text)
      Select Case ae_CheckOrSummary
        Case ppCheckOrSummary.Check
          go_RpController = New clsRpController _
              (cEnumR.RpIdentifier.CheckOnPlainPaper, "**", 0, mo_CkAct)
        Case ppCheckOrSummary.Summary
          go_RpController = New clsRpController _
              (cEnumR.RpIdentifier.SummaryOnPlainPaper, "**", 0, mo_CkAct)
        Case ppCheckOrSummary.Email
          go_RpController = New clsRpController _
              (cEnumR.RpIdentifier.SummaryEmail, "**", 0, mo_CkAct)
          go_RpController.ReSet()
      End Select

      ' A new controller is created on every call, so nothing queued by an earlier run carries
      ' over. Only the Email controller has ReSet called on it.
      If Not go_RpController.IsOKtoPrint Then Return False

      'clear previous entries in details array
      go_RpController.PrintAll = True
      ' The item index and queue are cleared so the Display handlers can add items from position
      ' 0.
      go_RpController.ItemIndex = 0
      go_RpController.Items.Clear()

      ' MiscIntA carries the starting check number into the report run, and SaveCkAct reads it
      ' back afterwards.
      go_RpController.MiscIntA = liNextCkNumber
      Me.mb_SaveCkAct = True
      Return True

    Else
      MessageBox.Show("You must enter a valid number in the 'Next Check No:' field.", _
         "Invalid Check Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Return False
    End If

  End Function

#Region " Form Handlers "

  ''' <summary>
  ''' Builds the Show and Sort combos and restores locked choices. mb_InitComplete stays False until
  ''' the end, so the selection-change handlers fired here store their keys without filling the
  ''' list.
  ''' </summary>
  Private Sub frmCkSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Call FillCkAccounts()

    Me.cboShow.DisplayMember = "Display"
    Me.cboShow.Items.Add(New cListItem _
        ("All Items", CInt(ppCkItemShow.All)))
    Me.cboShow.Items.Add(New cListItem _
        ("Only Items without Check Numbers", CInt(ppCkItemShow.WithoutNumbers)))
    Me.cboShow.Items.Add(New cListItem _
        ("Only Items with Check Numbers", CInt(ppCkItemShow.WithNumbers)))
    Me.cboShow.Items.Add(New cListItem _
        ("Payroll Items Only", CInt(ppCkItemShow.Payroll)))
    ' The Form 1099 entry is optional, so every later entry shifts down one index when the feature
    ' is off. The saved "Show Index" is a position, not an Id, so it is read against whichever
    ' entries exist.
    If go_Program.Feature(cEnumB.ProgramFeature.Form1099) Then
      Me.cboShow.Items.Add(New cListItem _
          ("Form 1099 Items Only", CInt(ppCkItemShow.Form1099)))
    End If
    Me.cboShow.Items.Add(New cListItem _
        ("Tax Deposits Only", CInt(ppCkItemShow.Deposits)))
    Me.cboShow.Items.Add(New cListItem _
        ("Deduction Payments Only", CInt(ppCkItemShow.Payments)))
    ' When Show is locked, the saved index is applied. CStr of a Boolean is saved as "True" or
    ' "False", and the default "0" converts to False.
    If CBool(go_Company.GetSetting("Checks", "Lock Show", "0")) Then
      Me.cboShow.SelectedIndex = CInt(go_Company.GetSetting("Checks", "Show Index", "0"))
      Me.chkLockShow.Checked = True
    Else
      Me.cboShow.SelectedIndex = 0
      Me.chkLockShow.Checked = False
    End If

    Me.cboSort.DisplayMember = "Display"
    Me.cboSort.Items.Add(New cListItem _
        ("By Check Number", CInt(ppCkItemField.CheckNumber)))
    Me.cboSort.Items.Add(New cListItem _
        ("By Date", CInt(ppCkItemField.CheckDate)))
    Me.cboSort.Items.Add(New cListItem _
        ("By Type", CInt(ppCkItemField.ItemType)))
    Me.cboSort.Items.Add(New cListItem _
        ("By Payee", CInt(ppCkItemField.Payee)))
    Me.cboSort.Items.Add(New cListItem _
        ("By Amount", CInt(ppCkItemField.Amount)))
    Me.cboSort.Items.Add(New cListItem _
        ("By User Selected Order", CInt(ppCkItemField.UserSelected)))
    ' The same lock scheme as Show, using "Lock Sort" and "Sort Index".
    If CBool(go_Company.GetSetting("Checks", "Lock Sort", "0")) Then
      Me.cboSort.SelectedIndex = CInt(go_Company.GetSetting("Checks", "Sort Index", "0"))
      Me.chkLockSort.Checked = True
    Else
      Me.cboSort.SelectedIndex = 0
      Me.chkLockSort.Checked = False
    End If


    Me.grpDD.Visible = go_Program.Feature(cEnumB.ProgramFeature.DirectDeposit)
    ' From here Fill may run. The first fill of the list comes from a later caller such as the
    ' VisibleChanged handler.
    Me.mb_InitComplete = True
    Me.mb_SaveCkAct = False

  End Sub

  ''' <summary>
  ''' Reloads the account combo from aCkAct and selects the stored default account, or else the
  ''' first one. Each selection raises cboCkAct_SelectedIndexChanged, whose Fill is suppressed
  ''' because the flag is cleared first.
  ''' </summary>
  Private Sub FillCkAccounts()
    Me.mb_InitComplete = False
    Dim loCmd As OleDbCommand
    Dim loReader As OleDbDataReader
    Dim lsSql As String
    Dim liTemp As Integer
    Dim i As Integer

    'Fill Check Accounts
    lsSql = "SELECT Id, Title FROM aCkAct "
    ' Tech-support mode also lists accounts in Update status. Both branches exclude System record
    ' types.
    If go_Program.TechSupport Then
      lsSql &= "WHERE (Status = " & cEnumB.RecordStatus.Active & " OR Status = " & cEnumB.RecordStatus.Update & ") "
      lsSql &= "AND RecordType <> " & cEnumB.RecordType.System & " "
    Else
      lsSql &= "WHERE Status = " & cEnumB.RecordStatus.Active & " "
      lsSql &= "AND RecordType <> " & cEnumB.RecordType.System & " "
    End If
    lsSql &= "ORDER BY ListPosition"
    loCmd = New OleDbCommand(lsSql, go_Company.Connection)
    loReader = loCmd.ExecuteReader

    Me.cboCkAct.DisplayMember = "Display"
    Me.cboCkAct.Items.Clear()
    While loReader.Read
      Me.cboCkAct.Items.Add(New cListItem( _
          CStr(loReader("Title")), CInt(loReader("Id"))))
    End While
    loReader.Close()
    ' The stored default is matched by Id. If it is 0 or no longer present, index 0 is used. With
    ' no accounts at all, nothing is selected and btnCkAct is disabled.
    If Me.cboCkAct.Items.Count > 0 Then
      liTemp = CInt(go_Company.GetSetting("Checks", "Default Account", "0"))
      If liTemp > 0 Then
        'Attempt to select default account
        For i = 0 To Me.cboCkAct.Items.Count - 1
          If CType(Me.cboCkAct.Items(i), cListItem).Id = liTemp Then
            Me.cboCkAct.SelectedIndex = i
            Exit For
          End If
        Next
      End If
      If Me.cboCkAct.SelectedIndex < 0 Then
        Me.cboCkAct.SelectedIndex = 0
      End If
      Me.btnCkAct.Enabled = True
    Else
      Me.btnCkAct.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' Loads the chosen account, remembers it as the default, proposes LastCheckNumber + 1, and sets
  ''' the date range around the latest active pay date. Setting the dates raises their handlers,
  ''' which also call Fill.
  ''' </summary>
  Private Sub cboCkAct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCkAct.SelectedIndexChanged
    Dim liCkAct As Integer = CType(Me.cboCkAct.SelectedItem, cListItem).Id
    mo_CkAct = New Check.cCkAct(go_Company.Connection, liCkAct)
    go_Company.SaveSetting("Checks", "Default Account", CStr(liCkAct))

    Me.txtNumber.Text = CStr(mo_CkAct.LastCheckNumber + 1)

    'Get initial dates
    Dim loCmd As New OleDbCommand
    loCmd.Connection = go_Company.Connection
    loCmd.CommandText = "SELECT MAX(PayDate) as TheDate " & _
        "FROM aPy WHERE IdCkAct = " & mo_CkAct.Id.ToString & " " & _
        "AND Status = " & CStr(cEnumB.RecordStatus.Active)
    ' The latest active date is taken across payroll (aPy), payments (aPmt) and 1099 payments
    ' (aPa) for this account. Each query runs ExecuteScalar twice, once to test for DBNull and
    ' once to read the value.
    Dim ldPayDate As Date
    ' 1/1/1753 is a sentinel meaning no date found yet. Later queries replace it only with a later
    ' date.
    If IsDBNull(loCmd.ExecuteScalar()) Then
      'For "Payroll Check Only" accounts the command
      '   above will return Null
      ldPayDate = #1/1/1753#
    Else
      ldPayDate = CDate(loCmd.ExecuteScalar())
    End If
    loCmd.CommandText = "SELECT MAX(DateOfPayment) as TheDate " & _
        "FROM aPmt WHERE IdCkAct = " & mo_CkAct.Id.ToString & " " & _
        "AND Status = " & CStr(cEnumB.RecordStatus.Active)
    Dim ldPayDateTemp As Date

    If Not IsDBNull(loCmd.ExecuteScalar()) Then
      ldPayDateTemp = CDate(loCmd.ExecuteScalar())
      If ldPayDateTemp > ldPayDate Then
        ldPayDate = ldPayDateTemp
      End If
    End If

    loCmd.CommandText = "SELECT MAX(PayDate) as TheDate " & _
       "FROM aPa WHERE IdCkAct = " & mo_CkAct.Id.ToString & " " & _
       "AND Status = " & CStr(cEnumB.RecordStatus.Active)
    If Not IsDBNull(loCmd.ExecuteScalar()) Then
      ldPayDateTemp = CDate(loCmd.ExecuteScalar())
      If ldPayDateTemp > ldPayDate Then
        ldPayDate = ldPayDateTemp
      End If
    End If

    ' If no table had a date, the range is anchored on today.
    If ldPayDate = #1/1/1753# Then
      ldPayDate = Today
    End If

    ' The range covers seven days ending on the latest date. For example, a latest date of day 20
    ' gives a range from day 14 to day 20. To is set first, so dtpTo's handler caps
    ' dtpFrom.MaxDate before From moves.
    Me.dtpTo.Value = ldPayDate
    Me.dtpFrom.Value = ldPayDate.AddDays(-6)

    Fill()

  End Sub

  ''' <summary>
  ''' Rebuilds CkAL and lsv from the database for mo_CkAct, the date range and me_Show. It then
  ''' sorts CkAL with CkItemType.CompareTo and writes one row per item.
  ''' </summary>
  Private Sub Fill()
    ' This is skipped during setup. With no account, only the buttons are reset, and the list
    ' keeps whatever it showed before.
    If Not Me.mb_InitComplete Then Exit Sub
    If Me.mo_CkAct Is Nothing Then
      Me.SetButtons()
      Exit Sub
    End If
    Dim loCmd As OleDbCommand
    Dim loSel As OleDbDataAdapter
    Dim loReader As OleDbDataReader
    Dim lsSql As String
    Dim loItem As ListViewItem
    Dim lbShowZeroDD As Boolean
    Dim lbShowZeroPmt As Boolean
    Dim lcRow As DataRow
    Dim lcTable As DataTable
    Dim loCkItemTypeTemp As CkItemType
    Dim ldAmount As Decimal

    ' The two account option bits decide printability. ShowZeroDD allows an amount of exactly
    ' zero, and ShowZeroPmt allows a negative amount.
    lbShowZeroDD = cGen.BitCheck(mo_CkAct.Options, cEnumPayroll.BitCkActOptions.ShowZeroDD)
    lbShowZeroPmt = cGen.BitCheck(mo_CkAct.Options, cEnumPayroll.BitCkActOptions.ShowZeroPmt)

    ' The list is cleared here, so each call rebuilds it from scratch.
    Me.CkAL.Clear()

    loSel = New OleDbDataAdapter
    loCmd = New OleDbCommand
    loCmd.Connection = go_Company.Connection

    ' Payroll rows run for All, Payroll and both number filters. Each later block has its own
    ' family filter in place of Payroll.
    If me_Show = ppCkItemShow.All Or _
        me_Show = ppCkItemShow.Payroll Or _
        me_Show = ppCkItemShow.WithNumbers Or _
        me_Show = ppCkItemShow.WithoutNumbers Then

      lsSql = "SELECT aPy.Id, IdEm, CheckNumber, PayDate, Prefix, FirstName, MiddleName, LastName, Suffix, ListPosition, NetPay, DDAmount " & _
      "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
      "WHERE PayDate BETWEEN " & DTCHAR & CStr(dtpFrom.Value) & DTCHAR & _
         " AND " & DTCHAR & CStr(dtpTo.Value) & DTCHAR & _
                " AND aPy.IdCkAct = " & CStr(mo_CkAct.Id) & _
                " AND aPy.Status = " & CStr(cEnumB.RecordStatus.Active)
      ' A negative CheckNumber marks an item without a real check number. The display shows -1 as
      ' "None" and -2 as "EFTPS".
      If me_Show = ppCkItemShow.WithoutNumbers Then
        lsSql &= " AND CheckNumber < 0"
      ElseIf me_Show = ppCkItemShow.WithNumbers Then
        lsSql &= " AND CheckNumber >= 0"
      End If
      loCmd.CommandText = lsSql
      loSel.SelectCommand = loCmd
      lcTable = New DataTable

      loSel.Fill(lcTable)
      For Each lcRow In lcTable.Rows
        loCkItemTypeTemp = New CkItemType
        With loCkItemTypeTemp
          .Id = CInt(lcRow("Id"))
          .IdItem = CInt(lcRow("IdEm"))
          .SelectFrom = cEnumB.SelectFrom.Payroll
          .CheckNumber = CInt(lcRow("CheckNumber"))
          .ItemType = cEnumB.CkFamily.Payroll
          .ListPosition = CInt(lcRow("ListPosition"))
          .CheckDate = CDate(lcRow("PayDate"))
          .Payee = cGen.FormatName _
              ( _
                  go_Company.NameFormat, _
                  CStr(lcRow("FirstName")), CStr(lcRow("MiddleName")), CStr(lcRow("LastName")), CStr(lcRow("Prefix")), CStr(lcRow("Suffix")) _
              )
          ' The check pays only what direct deposit does not. For example, NetPay 500 and DDAmount
          ' 500 give 0, which is printable only when ShowZeroDD is set.
          ldAmount = CDec(lcRow("NetPay")) - CDec(lcRow("DDAmount"))
          .Amount = ldAmount
          ' Permission depends on the employee's group. It is tested separately from printability,
          ' so a row can be printable yet not permitted.
          If clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(.IdItem), cEnumB.UserPermission.PrintPayrollCheck) Then
            .HasPermission = True
          Else
            .HasPermission = False
          End If
          ' An amount of zero needs ShowZeroDD, and a negative amount needs ShowZeroPmt. Any
          ' positive amount is always printable.
          If ldAmount = 0 And Not lbShowZeroDD Then
            .IsPrintable = False
          ElseIf ldAmount < 0 And Not lbShowZeroPmt Then
            .IsPrintable = False
          Else
            .IsPrintable = True
          End If
          CkAL.Add(loCkItemTypeTemp)
        End With
      Next


    End If

    ' Form 1099 rows come from aPa joined to aRc and follow the same rules as payroll, with the
    ' recipient's group used for permission.
    If me_Show = ppCkItemShow.All Or _
        me_Show = ppCkItemShow.Form1099 Or _
        me_Show = ppCkItemShow.WithNumbers Or _
        me_Show = ppCkItemShow.WithoutNumbers Then

      lsSql = "SELECT aPa.Id, IdRc, CheckNumber, PayDate, Prefix, FirstName, MiddleName, LastName, Suffix, ListPosition, NetPay, DDAmount " & _
      "FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
      "WHERE PayDate BETWEEN " & DTCHAR & CStr(dtpFrom.Value) & DTCHAR & _
          " AND " & DTCHAR & CStr(dtpTo.Value) & DTCHAR & _
                " AND aPa.IdCkAct = " & CStr(mo_CkAct.Id) & _
                " AND aPa.Status = " & CStr(cEnumB.RecordStatus.Active)
      If me_Show = ppCkItemShow.WithoutNumbers Then
        lsSql &= " AND CheckNumber < 0"
      ElseIf me_Show = ppCkItemShow.WithNumbers Then
        lsSql &= " AND CheckNumber >= 0"
      End If

      loCmd.CommandText = lsSql
      loSel.SelectCommand = loCmd
      lcTable = New DataTable

      loSel.Fill(lcTable)

      For Each lcRow In lcTable.Rows
        loCkItemTypeTemp = New CkItemType
        With loCkItemTypeTemp
          .Id = CInt(lcRow("Id"))
          .IdItem = CInt(lcRow("IdRc"))
          .SelectFrom = cEnumB.SelectFrom.Form1099
          .CheckNumber = CInt(lcRow("CheckNumber"))
          .ItemType = cEnumB.CkFamily.Form1099
          .ListPosition = CInt(lcRow("ListPosition"))
          .CheckDate = CDate(lcRow("PayDate"))
          .Payee = cGen.FormatName _
              ( _
                  go_Company.NameFormat, _
                  CStr(lcRow("FirstName")), CStr(lcRow("MiddleName")), CStr(lcRow("LastName")), CStr(lcRow("Prefix")), CStr(lcRow("Suffix")) _
              )
          ldAmount = CDec(lcRow("NetPay")) - CDec(lcRow("DDAmount"))
          .Amount = ldAmount
          If clsCMain.IsPermissionGranted(go_Permissions, clsRc.GetGroup(.IdItem), cEnumB.UserPermission.PrintForm1099Check) Then
            .HasPermission = True
          Else
            .HasPermission = False
          End If
          If ldAmount = 0 And Not lbShowZeroDD Then
            .IsPrintable = False
          ElseIf ldAmount < 0 And Not lbShowZeroPmt Then
            .IsPrintable = False
          Else
            .IsPrintable = True
          End If
          CkAL.Add(loCkItemTypeTemp)
        End With

      Next
    End If

    ' Tax deposits come from aPmt rows whose TaxDed is Deposit. They are read with a data reader,
    ' which must be closed before the command runs its next query.
    If me_Show = ppCkItemShow.All Or _
        me_Show = ppCkItemShow.Deposits Or _
        me_Show = ppCkItemShow.WithNumbers Or _
        me_Show = ppCkItemShow.WithoutNumbers Then

      lsSql = "SELECT aPmt.Id, CheckNumber, DateOfPayment, Title, Payee, PaymentAmount, ListPosition, aPmt.DDIsActive, DDAmount, EFTPSIsActive, EFTPSAmount " & _
           "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
           "WHERE DateOfPayment BETWEEN " & DTCHAR & CStr(dtpFrom.Value) & DTCHAR & _
          " AND " & DTCHAR & CStr(dtpTo.Value) & DTCHAR & _
                " AND aPmt.IdCkAct = " & CStr(mo_CkAct.Id) & _
                " AND aPmt.Status = " & CStr(cEnumB.RecordStatus.Active) & _
                " AND TaxDed = " & CStr(cEnumDCEO.TaxDed.Deposit)
      If me_Show = ppCkItemShow.WithoutNumbers Then
        lsSql &= " AND CheckNumber < 0"
      ElseIf me_Show = ppCkItemShow.WithNumbers Then
        lsSql &= " AND CheckNumber >= 0"
      End If
      loCmd.CommandText = lsSql
      loReader = loCmd.ExecuteReader
      While loReader.Read
        loCkItemTypeTemp = New CkItemType
        With loCkItemTypeTemp
          .Id = CInt(loReader("Id"))
          .IdItem = 0
          .SelectFrom = cEnumB.SelectFrom.DepositsOrPayments
          .CheckNumber = CInt(loReader("CheckNumber"))
          .ItemType = cEnumB.CkFamily.Deposits
          .ListPosition = CInt(loReader("ListPosition"))
          .CheckDate = CDate(loReader("DateOfPayment"))

          ' A blank payee falls back to the deposit's Title in square brackets.
          If Trim(CStr(loReader("Payee"))) <> "" Then
            .Payee = CStr(loReader("Payee"))
          Else
            .Payee = "[" & CStr(loReader("Title")) & "]"
          End If
          ' Direct deposit takes priority over EFTPS. Only one of the two amounts is subtracted
          ' from PaymentAmount.
          If CBool(loReader("DDIsActive")) Then
            'Direct Deposit
            ldAmount = CDec(loReader("PaymentAmount")) - CDec(loReader("DDAmount"))
          ElseIf CBool(loReader("EFTPSIsActive")) Then
            'EFT
            ldAmount = CDec(loReader("PaymentAmount")) - CDec(loReader("EFTPSAmount"))
          Else
            ldAmount = CDec(loReader("PaymentAmount"))
          End If
          .Amount = ldAmount
          ' Deposits and payments use one permission flag for the user, not a per-payee group.
          .HasPermission = go_Permissions.Checked(cEnumB.UserPermission.PrintDCEOCheck)
          If ldAmount = 0 And Not lbShowZeroDD Then
            .IsPrintable = False
          ElseIf ldAmount < 0 And Not lbShowZeroPmt Then
            .IsPrintable = False
          Else
            .IsPrintable = True
          End If
          CkAL.Add(loCkItemTypeTemp)
        End With
      End While
      loReader.Close()
    End If

    ' Deduction payments use the same query with TaxDed Payment and are tagged with the Payments
    ' family.
    If me_Show = ppCkItemShow.All Or _
        me_Show = ppCkItemShow.Payments Or _
        me_Show = ppCkItemShow.WithNumbers Or _
        me_Show = ppCkItemShow.WithoutNumbers Then

      lsSql = "SELECT aPmt.Id, CheckNumber, DateOfPayment, Title, Payee, PaymentAmount, ListPosition, aPmt.DDIsActive, DDAmount, EFTPSIsActive, EFTPSAmount " & _
           "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
           "WHERE DateOfPayment BETWEEN " & DTCHAR & CStr(dtpFrom.Value) & DTCHAR & _
          " AND " & DTCHAR & CStr(dtpTo.Value) & DTCHAR & _
                " AND aPmt.IdCkAct = " & CStr(mo_CkAct.Id) & _
                " AND aPmt.Status = " & CStr(cEnumB.RecordStatus.Active) & _
                " AND TaxDed = " & CStr(cEnumDCEO.TaxDed.Payment)
      If me_Show = ppCkItemShow.WithoutNumbers Then
        lsSql &= " AND CheckNumber < 0"
      ElseIf me_Show = ppCkItemShow.WithNumbers Then
        lsSql &= " AND CheckNumber >= 0"
      End If
      loCmd.CommandText = lsSql
      loReader = loCmd.ExecuteReader
      While loReader.Read
        loCkItemTypeTemp = New CkItemType
        With loCkItemTypeTemp
          .Id = CInt(loReader("Id"))
          .IdItem = 0
          .SelectFrom = cEnumB.SelectFrom.Payments
          .CheckNumber = CInt(loReader("CheckNumber"))
          .ItemType = cEnumB.CkFamily.Payments
          .ListPosition = CInt(loReader("ListPosition"))
          .CheckDate = CDate(loReader("DateOfPayment"))

          If Trim(CStr(loReader("Payee"))) <> "" Then
            .Payee = CStr(loReader("Payee"))
          Else
            .Payee = "[" & CStr(loReader("Title")) & "]"
          End If
          If CBool(loReader("DDIsActive")) Then
            'Direct Deposit
            ldAmount = CDec(loReader("PaymentAmount")) - CDec(loReader("DDAmount"))
          ElseIf CBool(loReader("EFTPSIsActive")) Then
            'EFT
            ldAmount = CDec(loReader("PaymentAmount")) - CDec(loReader("EFTPSAmount"))
          Else
            ldAmount = CDec(loReader("PaymentAmount"))
          End If
          .Amount = ldAmount
          .HasPermission = go_Permissions.Checked(cEnumB.UserPermission.PrintDCEOCheck)
          If ldAmount = 0 And Not lbShowZeroDD Then
            .IsPrintable = False
          ElseIf ldAmount < 0 And Not lbShowZeroPmt Then
            .IsPrintable = False
          Else
            .IsPrintable = True
          End If
          CkAL.Add(loCkItemTypeTemp)
        End With
      End While
      loReader.Close()
    End If

    'Sort Array
    Me.CkAL.Sort()

    'Display Array
    Me.lsv.Items.Clear()
    ' Sub-items 0 to 5 hold Id, SelectFrom, ItemType, IdItem, IsPrintable and HasPermission as
    ' text, which the button handlers parse back. Sub-items 6 to 10 hold the check number, date,
    ' type name, payee and amount, matching the columns in lsv_ColumnClick.
    Dim lo_CkItemType As CkItemType
    For Each lo_CkItemType In Me.CkAL
      loItem = New ListViewItem
      loItem.SubItems(0).Text = CStr(lo_CkItemType.Id)
      loItem.SubItems.Add(CStr(CByte(lo_CkItemType.SelectFrom)))
      loItem.SubItems.Add(CStr(CInt(lo_CkItemType.ItemType)))
      loItem.SubItems.Add(CStr(lo_CkItemType.IdItem))
      loItem.SubItems.Add(CStr(lo_CkItemType.IsPrintable))
      loItem.SubItems.Add(CStr(lo_CkItemType.HasPermission))
      If lo_CkItemType.CheckNumber = -1 Then
        loItem.SubItems.Add("None")
      ElseIf lo_CkItemType.CheckNumber = -2 Then
        loItem.SubItems.Add("EFTPS")
      Else
        loItem.SubItems.Add(CStr(lo_CkItemType.CheckNumber))
      End If
      loItem.SubItems.Add(Format(lo_CkItemType.CheckDate, go_Company.DateFormat))
      Select Case lo_CkItemType.ItemType
        Case cEnumB.CkFamily.Payroll
          loItem.SubItems.Add("Payroll")
        Case cEnumB.CkFamily.Form1099
          loItem.SubItems.Add("Form 1099")
        Case cEnumB.CkFamily.Deposits
          loItem.SubItems.Add("Deposit")
        Case cEnumB.CkFamily.Payments
          loItem.SubItems.Add("Payment")
      End Select

      loItem.SubItems.Add(lo_CkItemType.Payee)
      loItem.SubItems.Add(Format(lo_CkItemType.Amount, "0.00"))
      ' The no-permission colour takes precedence over the non-printable grey.
      If Not lo_CkItemType.HasPermission Then
        loItem.ForeColor = Color.Salmon
      ElseIf Not lo_CkItemType.IsPrintable Then
        loItem.ForeColor = SystemColors.GrayText
      End If

      Me.lsv.Items.Add(loItem)
    Next

    Me.txtCount.Text = CStr(Me.lsv.Items.Count)
    ' Selecting the first row raises lsv_SelectedIndexChanged, which calls SetButtons. An empty
    ' list calls SetButtons directly so the output buttons are disabled.
    If Me.lsv.Items.Count > 0 Then
      Me.lsv.Items(0).Selected = True
    Else
      Me.SetButtons()
    End If

  End Sub

  ''' <summary>
  ''' Any change of sort key rebuilds the whole list from the database, not just its order.
  ''' </summary>
  Private Sub cboSort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSort.SelectedIndexChanged
    me_Sort = CType(CType(Me.cboSort.SelectedItem, cListItem).Id, ppCkItemField)
    Fill()
  End Sub

  ''' <summary>
  ''' Clicking a column sets the matching sort key; other columns leave it unchanged. Choosing the
  ''' matching cboSort entry then refills through cboSort_SelectedIndexChanged, but only if the
  ''' index actually changes.
  ''' </summary>
  Private Sub lsv_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv.ColumnClick
    Select Case e.Column
      Case 6
        me_Sort = ppCkItemField.CheckNumber
      Case 7
        me_Sort = ppCkItemField.CheckDate
      Case 8
        me_Sort = ppCkItemField.ItemType
      Case 9
        me_Sort = ppCkItemField.Payee
      Case 10
        me_Sort = ppCkItemField.Amount
    End Select
    Dim liItems As Integer
    For liItems = 0 To Me.cboSort.Items.Count - 1
      If CType(Me.cboSort.Items(liItems), cListItem).Id = CInt(me_Sort) Then
        Me.cboSort.SelectedIndex = liItems
        Exit For
      End If
    Next
  End Sub

  Private Sub cboShow_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboShow.SelectedIndexChanged
    me_Show = CType(CType(Me.cboShow.SelectedItem, cListItem).Id, ppCkItemShow)
    Fill()
  End Sub

  ''' <summary>
  ''' The two pickers cap each other so From can never pass To. Each change refills the list.
  ''' </summary>
  Private Sub dtpFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged
    dtpTo.MinDate = dtpFrom.Value
    Fill()
  End Sub

  Private Sub dtpTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTo.ValueChanged
    dtpFrom.MaxDate = dtpTo.Value
    Fill()
  End Sub


  Private Sub lsv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsv.SelectedIndexChanged
    SetButtons()
  End Sub

  ''' <summary>
  ''' The output buttons are enabled only when something is selected, and txtSelected shows the
  ''' count.
  ''' </summary>
  Private Sub SetButtons()
    If lsv.SelectedItems.Count > 0 Then
      Me.btnCheckPrint.Enabled = True
      Me.btnCheckDisplay.Enabled = True
      Me.btnSummaryPrint.Enabled = True
      Me.btnSummaryDisplay.Enabled = True
      Me.btnSummaryEmail.Enabled = True
    Else
      Me.btnCheckPrint.Enabled = False
      Me.btnCheckDisplay.Enabled = False
      Me.btnSummaryPrint.Enabled = False
      Me.btnSummaryDisplay.Enabled = False
      Me.btnSummaryEmail.Enabled = False
    End If
    Me.txtSelected.Text = CStr(lsv.SelectedItems.Count)
  End Sub

  ''' <summary>
  ''' Creates a clsSpSelect tied to the link and the list, positioned 300 pixels right of and 100
  ''' below the main form's top-left corner. The instance is not stored here. Focus then returns to
  ''' the list.
  ''' </summary>
  Private Sub lnkSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelect.Click
    Dim lo_Location As System.Drawing.Point
    Dim lo_DayFinder As clsSpSelect
    lo_Location = New Point
    lo_Location.X = fMain.Left + 300
    lo_Location.Y = fMain.Top + 100
    lo_DayFinder = New clsSpSelect(Me.lnkSelect, Me.lsv, lo_Location, cEnum.ProgramMode.CkSel)
    Me.lsv.Select()
  End Sub

  ''' <summary>
  ''' When this form reappears after a report form, a pending check number is saved first. The list
  ''' and the proposed next number are then refreshed from the account.
  ''' </summary>
  Private Sub frmCkSel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
    If Me.Visible Then
      If Me.mb_SaveCkAct Then
        Call Me.SaveCkAct()
      End If
      Fill()
      If Me.mo_CkAct IsNot Nothing Then Me.txtNumber.Text = CStr(Me.mo_CkAct.LastCheckNumber + 1)
    End If
  End Sub

  ''' <summary>
  ''' The shared report controller is released so other forms do not reuse this form's run.
  ''' </summary>
  Private Sub frmCkSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    go_RpController = Nothing
  End Sub

#End Region

  ''' <summary>
  ''' Needs go_RpController from a successful NextNumber. For example, MiscIntA 1004 stores
  ''' LastCheckNumber 1003, and the next number proposed becomes 1004.
  ''' </summary>
  Private Sub SaveCkAct()
    Me.mo_CkAct.LastCheckNumber = go_RpController.MiscIntA - 1
    Me.mo_CkAct.SaveCheckNumber()
    Me.mb_SaveCkAct = False
  End Sub

  ''' <summary>
  ''' The form is pushed onto go_FormStack before the direct-deposit selection form is shown.
  ''' </summary>
  Private Sub btnDD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDD.Click
    go_FormStack.Push(Me)
    frmDDSel.DefInstance.Show()
  End Sub

  ''' <summary>
  ''' Saves the lock state with the current index, so Load can restore that index, and disables the
  ''' Show controls while locked. Load's own assignment to Checked also fires this handler.
  ''' </summary>
  Private Sub chkLockShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLockShow.CheckedChanged
    go_Company.SaveSetting("Checks", "Lock Show", CStr(Me.chkLockShow.Checked))
    go_Company.SaveSetting("Checks", "Show Index", CStr(Me.cboShow.SelectedIndex))
    Me.lblShow.Enabled = Not Me.chkLockShow.Checked
    Me.cboShow.Enabled = Not Me.chkLockShow.Checked
  End Sub

  ''' <summary>
  ''' This does for the sort controls what chkLockShow does for the Show controls.
  ''' </summary>
  Private Sub chkLockSort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLockSort.CheckedChanged
    go_Company.SaveSetting("Checks", "Lock Sort", CStr(Me.chkLockSort.Checked))
    go_Company.SaveSetting("Checks", "Sort Index", CStr(Me.cboSort.SelectedIndex))
    Me.lblSort.Enabled = Not Me.chkLockSort.Checked
    Me.cboSort.Enabled = Not Me.chkLockSort.Checked

  End Sub


End Class
