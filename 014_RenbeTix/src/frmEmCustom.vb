' Edits the eight custom field definitions (title, abbreviation and field type) for either
' employees or Form 1099 recipients, depending on the EmRc value given at construction. The
' constructor stores that kind and calls Display, which loads slots 0 through 7 through
' clsCoCustom into the matching txtTitleN, txtAbbreviationN and cboN controls, then attaches the
' form to fMain as an MDI child. OK runs Save, which writes every slot back and then closes the
' form; Cancel closes it without writing. The shared DefInstance property keeps one reusable
' instance until it is disposed.
Option Strict On
Option Explicit On 

Imports RenbeTix.Support.cEnumB

Public Class frmEmCustom

#Region "Upgrade Support "
    ''' <summary>
    ''' Shared default instance, handed out by DefInstance until the form is disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmEmCustom
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' A new form is built with ae_EmRc only when no instance exists or the old one is disposed.
    ''' Otherwise the live instance is returned and the argument is ignored, so asking for Recipient
    ''' while an Employee form is open returns the Employee form.
    ''' </summary>
    Friend Shared Property DefInstance(ByVal ae_EmRc As RenbeTix.Support.cEnumB.EmRc) As frmEmCustom
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag tells the constructor it is being built from this getter, so it records
                ' itself as the default instance at once.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmEmCustom(ae_EmRc)
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmEmCustom)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    '------------------------------------------------------------------------
    Friend Sub New(ByVal ae_EmRc As RenbeTix.Support.cEnumB.EmRc)
        ' The order matters here: the form registers the default instance, builds its controls,
        ' stores the kind and only then calls Display, which needs both the controls and me_EmRc.
        ' It joins fMain's MDI children last.
        MyBase.New()
        ' The form claims the default slot only if the slot is empty. That happens either through
        ' the DefInstance getter or, failing that, when this form's type declares the assembly's
        ' entry point.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' EntryPoint is Nothing for an assembly without an entry method, so reading
                ' DeclaringType can raise an error. The empty Catch swallows it, and construction
                ' carries on without setting a default instance.
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Initialize any variables:
        me_EmRc = ae_EmRc

        'Display the form:
        Display()

        'Display this form with the others:
        Me.MdiParent = fMain

    End Sub

    '------------------------------------------------------------------------
    Private mb_Dirty As Boolean
    ''' <summary>
    ''' Selects the employee or recipient field set, and drives the caption, the clsCoCustom slots
    ''' read and written, and the help topic.
    ''' </summary>
    Private me_EmRc As RenbeTix.Support.cEnumB.EmRc
    '------------------------------------------------------------------------
    Private Sub Display()

        ' Only the two listed kinds set a caption; any other value leaves the designer's text in
        ' place.
        Select Case me_EmRc

            Case RenbeTix.Support.cEnumB.EmRc.Employee
                Me.Text = " Custom Fields: Employees"

            Case RenbeTix.Support.cEnumB.EmRc.Recipient
                Me.Text = " Custom Fields: Form 1099 Recipients"

        End Select

        ''For ease of programming, a Visual Basic array was NOT used to
        ''populate the following text box and combo box controls. When
        ''running the application, the form had poor performance when
        ''populating this form. Therefore, for the time being this method
        ''will be used but it increases the amount of code written in this
        ''procedure.
        Dim no_CoCustom As clsCoCustom
        ' Each slot is read through a new clsCoCustom keyed by the kind and a zero-based index;
        ' Save uses the same keys, so the indexes 0 to 7 must stay paired with the controls
        ' suffixed 0 to 7.
        no_CoCustom = New clsCoCustom(me_EmRc, 0)
        txtTitle0.Text = no_CoCustom.Title
        txtAbbreviation0.Text = no_CoCustom.Abbreviation
        ' FieldType is used directly as the combo's item position, so the combo's item order must
        ' follow the InputMode numbering. A value outside the item range makes the SelectedIndex
        ' assignment throw.
        cbo0.SelectedIndex = no_CoCustom.FieldType

        no_CoCustom = New clsCoCustom(me_EmRc, 1)
        txtTitle1.Text = no_CoCustom.Title
        txtAbbreviation1.Text = no_CoCustom.Abbreviation
        cbo1.SelectedIndex = no_CoCustom.FieldType

        no_CoCustom = New clsCoCustom(me_EmRc, 2)
        txtTitle2.Text = no_CoCustom.Title
        txtAbbreviation2.Text = no_CoCustom.Abbreviation
        cbo2.SelectedIndex = no_CoCustom.FieldType

        no_CoCustom = New clsCoCustom(me_EmRc, 3)
        txtTitle3.Text = no_CoCustom.Title
        txtAbbreviation3.Text = no_CoCustom.Abbreviation
        cbo3.SelectedIndex = no_CoCustom.FieldType

        no_CoCustom = New clsCoCustom(me_EmRc, 4)
        txtTitle4.Text = no_CoCustom.Title
        txtAbbreviation4.Text = no_CoCustom.Abbreviation
        cbo4.SelectedIndex = no_CoCustom.FieldType

        no_CoCustom = New clsCoCustom(me_EmRc, 5)
        txtTitle5.Text = no_CoCustom.Title
        txtAbbreviation5.Text = no_CoCustom.Abbreviation
        cbo5.SelectedIndex = no_CoCustom.FieldType

        no_CoCustom = New clsCoCustom(me_EmRc, 6)
        txtTitle6.Text = no_CoCustom.Title
        txtAbbreviation6.Text = no_CoCustom.Abbreviation
        cbo6.SelectedIndex = no_CoCustom.FieldType

        ' Last of the eight slots; adding a slot means adding its controls and a matching block in
        ' Save and in the event Handles lists.
        no_CoCustom = New clsCoCustom(me_EmRc, 7)
        txtTitle7.Text = no_CoCustom.Title
        txtAbbreviation7.Text = no_CoCustom.Abbreviation
        cbo7.SelectedIndex = no_CoCustom.FieldType

    End Sub

    '------------------------------------------------------------------------
    Private Function Save() As Boolean

        Dim no_CoCustom As clsCoCustom
        Dim ls_Abbreviation As String

        'Field 1:
        no_CoCustom = New clsCoCustom(me_EmRc, 0)
        ' A fresh object for the same kind and index has its properties overwritten from the
        ' controls before Save persists it. The same steps repeat for every slot below.
        no_CoCustom.Title = txtTitle0.Text
        ls_Abbreviation = txtAbbreviation0.Text
        ' A blank abbreviation falls back to the title, cut to 8 characters. For example, the
        ' title "Department Code" (15 characters) gives "Departme", while "Dept" is kept whole; a
        ' blank title leaves the abbreviation blank as well.
        If ls_Abbreviation = "" Then
            ls_Abbreviation = txtTitle0.Text
            If ls_Abbreviation.Length > 8 Then
                ls_Abbreviation = ls_Abbreviation.Substring(0, 8)
            End If
        End If
        no_CoCustom.Abbreviation = ls_Abbreviation
        ' The combo position is cast back to InputMode; with no item selected this passes -1
        ' unchanged.
        no_CoCustom.FieldType = CType(cbo0.SelectedIndex, RenbeTix.Support.cEnumB.InputMode)
        ' Slots are saved one at a time. If a later save raises an error, the earlier slots are
        ' already written, and the error leaves btnOK_Click before Close.
        no_CoCustom.Save()

        'Field 2:
        no_CoCustom = New clsCoCustom(me_EmRc, 1)
        no_CoCustom.Title = txtTitle1.Text
        ls_Abbreviation = txtAbbreviation1.Text
        If ls_Abbreviation = "" Then
            ls_Abbreviation = txtTitle1.Text
            If ls_Abbreviation.Length > 8 Then
                ls_Abbreviation = ls_Abbreviation.Substring(0, 8)
            End If
        End If
        no_CoCustom.Abbreviation = ls_Abbreviation
        no_CoCustom.FieldType = CType(cbo1.SelectedIndex, RenbeTix.Support.cEnumB.InputMode)
        no_CoCustom.Save()

        'Field 3:
        no_CoCustom = New clsCoCustom(me_EmRc, 2)
        no_CoCustom.Title = txtTitle2.Text
        ls_Abbreviation = txtAbbreviation2.Text
        If ls_Abbreviation = "" Then
            ls_Abbreviation = txtTitle2.Text
            If ls_Abbreviation.Length > 8 Then
                ls_Abbreviation = ls_Abbreviation.Substring(0, 8)
            End If
        End If
        no_CoCustom.Abbreviation = ls_Abbreviation
        no_CoCustom.FieldType = CType(cbo2.SelectedIndex, RenbeTix.Support.cEnumB.InputMode)
        no_CoCustom.Save()

        'Field 4:
        no_CoCustom = New clsCoCustom(me_EmRc, 3)
        no_CoCustom.Title = txtTitle3.Text
        ls_Abbreviation = txtAbbreviation3.Text
        If ls_Abbreviation = "" Then
            ls_Abbreviation = txtTitle3.Text
            If ls_Abbreviation.Length > 8 Then
                ls_Abbreviation = ls_Abbreviation.Substring(0, 8)
            End If
        End If
        no_CoCustom.Abbreviation = ls_Abbreviation
        no_CoCustom.FieldType = CType(cbo3.SelectedIndex, RenbeTix.Support.cEnumB.InputMode)
        no_CoCustom.Save()

        'Field 5:
        no_CoCustom = New clsCoCustom(me_EmRc, 4)
        no_CoCustom.Title = txtTitle4.Text
        ls_Abbreviation = txtAbbreviation4.Text
        If ls_Abbreviation = "" Then
            ls_Abbreviation = txtTitle4.Text
            If ls_Abbreviation.Length > 8 Then
                ls_Abbreviation = ls_Abbreviation.Substring(0, 8)
            End If
        End If
        no_CoCustom.Abbreviation = ls_Abbreviation
        no_CoCustom.FieldType = CType(cbo4.SelectedIndex, RenbeTix.Support.cEnumB.InputMode)
        no_CoCustom.Save()

        'Field 6:
        no_CoCustom = New clsCoCustom(me_EmRc, 5)
        no_CoCustom.Title = txtTitle5.Text
        ls_Abbreviation = txtAbbreviation5.Text
        If ls_Abbreviation = "" Then
            ls_Abbreviation = txtTitle5.Text
            If ls_Abbreviation.Length > 8 Then
                ls_Abbreviation = ls_Abbreviation.Substring(0, 8)
            End If
        End If
        no_CoCustom.Abbreviation = ls_Abbreviation
        no_CoCustom.FieldType = CType(cbo5.SelectedIndex, RenbeTix.Support.cEnumB.InputMode)
        no_CoCustom.Save()

        'Field 7:
        no_CoCustom = New clsCoCustom(me_EmRc, 6)
        no_CoCustom.Title = txtTitle6.Text
        ls_Abbreviation = txtAbbreviation6.Text
        If ls_Abbreviation = "" Then
            ls_Abbreviation = txtTitle6.Text
            If ls_Abbreviation.Length > 8 Then
                ls_Abbreviation = ls_Abbreviation.Substring(0, 8)
            End If
        End If
        no_CoCustom.Abbreviation = ls_Abbreviation
        no_CoCustom.FieldType = CType(cbo6.SelectedIndex, RenbeTix.Support.cEnumB.InputMode)
        no_CoCustom.Save()

        'Field 8:
        no_CoCustom = New clsCoCustom(me_EmRc, 7)
        no_CoCustom.Title = txtTitle7.Text
        ls_Abbreviation = txtAbbreviation7.Text
        If ls_Abbreviation = "" Then
            ls_Abbreviation = txtTitle7.Text
            If ls_Abbreviation.Length > 8 Then
                ls_Abbreviation = ls_Abbreviation.Substring(0, 8)
            End If
        End If
        no_CoCustom.Abbreviation = ls_Abbreviation
        no_CoCustom.FieldType = CType(cbo7.SelectedIndex, RenbeTix.Support.cEnumB.InputMode)
        no_CoCustom.Save()

        ' No path returns False, so the caller's check only skips closing when an error escapes.
        Save = True

    End Function

    '------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The form closes only after Save reports success, so the edited values are written before
        ' the controls go away.
        If Save() Then
            Me.Close()
        End If
    End Sub

    '------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The form closes without calling Save, so any edits left in the controls are dropped.
        Me.Close()
    End Sub

    '------------------------------------------------------------------------
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle7.TextChanged, txtTitle6.TextChanged, txtTitle5.TextChanged, txtTitle4.TextChanged, txtTitle3.TextChanged, txtTitle2.TextChanged, txtTitle1.TextChanged, txtTitle0.TextChanged, txtAbbreviation7.TextChanged, txtAbbreviation6.TextChanged, txtAbbreviation5.TextChanged, txtAbbreviation4.TextChanged, txtAbbreviation3.TextChanged, txtAbbreviation2.TextChanged, txtAbbreviation1.TextChanged, txtAbbreviation0.TextChanged, cbo7.SelectedIndexChanged, cbo6.SelectedIndexChanged, cbo5.SelectedIndexChanged, cbo4.SelectedIndexChanged, cbo3.SelectedIndexChanged, cbo2.SelectedIndexChanged, cbo1.SelectedIndexChanged, cbo0.SelectedIndexChanged
        ' The flag is set by any text or selection change in the 24 field controls. That includes
        ' the changes Display makes during construction, because the handlers are attached when
        ' InitializeComponent assigns the controls.
        mb_Dirty = True
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle7.KeyPress, txtTitle6.KeyPress, txtTitle5.KeyPress, txtTitle4.KeyPress, txtTitle3.KeyPress, txtTitle2.KeyPress, txtTitle1.KeyPress, txtTitle0.KeyPress, txtAbbreviation7.KeyPress, txtAbbreviation6.KeyPress, txtAbbreviation5.KeyPress, txtAbbreviation4.KeyPress, txtAbbreviation3.KeyPress, txtAbbreviation2.KeyPress, txtAbbreviation1.KeyPress, txtAbbreviation0.KeyPress, cbo7.KeyPress, cbo6.KeyPress, cbo5.KeyPress, cbo4.KeyPress, cbo3.KeyPress, cbo2.KeyPress, cbo1.KeyPress, cbo0.KeyPress
        ' Character 13 is Enter. When the user's setting is on, Enter is turned into a Tab to move
        ' focus to the next control, and the key is marked handled so the control does not also
        ' act on it.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    '------------------------------------------------------------------------
    Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle7.Validating, txtTitle6.Validating, txtTitle5.Validating, txtTitle4.Validating, txtTitle3.Validating, txtTitle2.Validating, txtTitle1.Validating, txtTitle0.Validating, txtAbbreviation7.Validating, txtAbbreviation6.Validating, txtAbbreviation5.Validating, txtAbbreviation4.Validating, txtAbbreviation3.Validating, txtAbbreviation2.Validating, txtAbbreviation1.Validating, txtAbbreviation0.Validating
        ' When a title or abbreviation box loses focus, its text is replaced with the ProperNoun
        ' form if the user's setting is on. This also raises TextChanged, and it runs before Save
        ' can copy a title into a blank abbreviation. The combos are not included.
        If go_User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = Support.cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

    '------------------------------------------------------------------------
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    '------------------------------------------------------------------------
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled keeps F1 from also reaching the parent form, so only this
        ' form's topic opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub


    '------------------------------------------------------------------------
    Private Sub ShowHelp()
        ' The help topic depends on the field set being edited; any other kind shows no help.
        Select Case me_EmRc
            Case RenbeTix.Support.cEnumB.EmRc.Employee
                Call Support.cGenB.ShowHelpTopic(fMain, "EmCustom")
            Case RenbeTix.Support.cEnumB.EmRc.Recipient
                Call Support.cGenB.ShowHelpTopic(fMain, "RcCustom")
        End Select
    End Sub

End Class
