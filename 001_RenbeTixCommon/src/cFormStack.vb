Imports System.Windows.Forms

''' <summary>
''' The stack of open child forms. A form that opens another form pushes itself: it is hidden and
''' kept here. When the form opened last closes, it pops: the form below it on the stack is shown
''' again. Forms cleared or popped without show stay hidden until they are closed.
''' </summary>
Public Class cFormStack

  Private mo_Forms As New Collections.Generic.Stack(Of Form)
  Private mb_AllClean As Boolean = True

  ''' <summary>
  ''' Hides the form and puts it on top of the stack.
  ''' </summary>
  Public Sub Push(ByVal ao_Form As Form)
    mo_Forms.Push(ao_Form)
    ao_Form.Visible = False
  End Sub

  ''' <summary>
  ''' Takes the top form off the stack and shows it again. With an empty stack nothing happens.
  ''' </summary>
  Public Sub Pop()
    Dim lo_Form As Form

    If mo_Forms.Count = 0 Then Return
    lo_Form = mo_Forms.Pop()
    If Not lo_Form.IsDisposed Then
      lo_Form.Visible = True
      lo_Form.Activate()
    End If
  End Sub

  ''' <summary>
  ''' Takes the top form off the stack and leaves it hidden.
  ''' </summary>
  Public Sub PopWithoutShow()
    If mo_Forms.Count > 0 Then mo_Forms.Pop()
  End Sub

  ''' <summary>
  ''' Empties the stack; the forms that were on it stay hidden.
  ''' </summary>
  Public Sub Clear()
    mo_Forms.Clear()
  End Sub

  ''' <summary>
  ''' False while a closing form has kept unsaved changes (its close was cancelled).
  ''' </summary>
  Public Property AllClean() As Boolean
    Get
      Return mb_AllClean
    End Get
    Set(ByVal Value As Boolean)
      mb_AllClean = Value
    End Set
  End Property

End Class
