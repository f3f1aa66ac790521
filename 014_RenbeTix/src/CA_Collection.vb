''' <summary>
''' Each TextBox is kept both in this list and on the host form. The constructor adds one, so a new
''' collection always starts with one box.
''' </summary>
Public Class clsCA_TextBox : Inherits System.Collections.CollectionBase

    Private ReadOnly HostForm As System.Windows.Forms.Form

    Public Sub New(ByVal Host As System.Windows.Forms.Form)
        HostForm = Host
        AddNew() 'Starting item
    End Sub

    ''' <summary>
    ''' Tag is the count after adding, so it is 1-based: the first box gets Tag 1. Tags are not
    ''' renumbered after Remove, so they can stop matching positions.
    ''' </summary>
    Public Function AddNew() As System.Windows.Forms.TextBox
        Dim Item As New System.Windows.Forms.TextBox

        'Add to Collection's Internal List
        List.Add(Item)

        'Add to Form
        HostForm.Controls.Add(Item)

        'Set the item's Tag property to the collection count
        ' for easy control access later
        Item.Tag = Count

        'Set the Text property to empty String
        Item.Text = ""

        'Return the Item
        AddNew = Item

    End Function

    ''' <summary>
    ''' An index outside 0 to Count - 1 is ignored. The form removal must come first because
    ''' Item(Index) reads from the list.
    ''' </summary>
    Public Sub Remove(ByVal Index As Integer)
        'Check to see if there is an item at passed Index
        If Index >= 0 AndAlso Index < Count Then 'Item Exists

            'Remove from form
            HostForm.Controls.Remove(Item(Index))

            'Remove from internal list
            List.RemoveAt(Index)

        End If
    End Sub

    ''' <summary>
    ''' This leaves the collection empty; the starting box is not added back.
    ''' </summary>
    Public Sub RemoveAll()
        Dim X As Integer

        'Check to see if there is an item at passed Index
        If Count > 0 Then 'Items Exist

            ' The list is left intact during this loop so each index stays valid; it is cleared
            ' only afterwards.
            For X = 0 To Count - 1 'iterate through the list of Items

                'Remove from form
                HostForm.Controls.Remove(Item(X))

            Next

            'Remove from internal list
            List.Clear()

        End If
    End Sub

    ''' <summary>
    ''' An index out of range throws from the underlying list.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As System.Windows.Forms.TextBox
        Get
            Item = CType(List.Item(Index), System.Windows.Forms.TextBox)
        End Get
    End Property

End Class

''' <summary>
''' The same rules as clsCA_TextBox apply, here to DropBox controls.
''' </summary>
Public Class clsCA_DropBox : Inherits System.Collections.CollectionBase

    Private ReadOnly HostForm As System.Windows.Forms.Form

    Public Sub New(ByVal Host As System.Windows.Forms.Form)
        HostForm = Host
        AddNew() 'Starting item
    End Sub

    Public Function AddNew() As RenbeTix.Controls.DropBox
        Dim Item As New RenbeTix.Controls.DropBox

        'Add to Collection's Internal List
        List.Add(Item)

        'Add to Form
        HostForm.Controls.Add(Item)

        'Set the item's Tag property to the collection count
        ' for easy control access later
        Item.Tag = Count

        'Set the Text property to empty String
        Item.Text = ""

        'Return the Item
        AddNew = Item

    End Function

    Public Sub Remove(ByVal Index As Integer)
        'Check to see if there is an item at passed Index
        If Index >= 0 AndAlso Index < Count Then 'Item Exists

            'Remove from form
            HostForm.Controls.Remove(Item(Index))

            'Remove from internal list
            List.RemoveAt(Index)

        End If
    End Sub

    Public Sub RemoveAll()
        Dim X As Integer

        'Check to see if there is an item at passed Index
        If Count > 0 Then 'Items Exist

            For X = 0 To Count - 1 'iterate through the list of Items

                'Remove from form
                HostForm.Controls.Remove(Item(X))

            Next

            'Remove from internal list
            List.Clear()

        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As RenbeTix.Controls.DropBox
        Get
            Item = CType(List.Item(Index), RenbeTix.Controls.DropBox)
        End Get
    End Property

End Class
