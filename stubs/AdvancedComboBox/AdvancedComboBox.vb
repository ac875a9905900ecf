' Stand-in for AdvancedComboBox, a third-party control that can't be had here: a combo box whose
' items carry an image index and draw that image from the ImageList beside their text. Only the
' members that the server uses are here.
Public Class AdvancedComboBox
    Inherits ComboBox

    Private ReadOnly _items As ItemCollection

    Public Sub New()
        _items = New ItemCollection(MyBase.Items)
        DrawMode = DrawMode.OwnerDrawFixed
        DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    Public Property ImageList As ImageList

    Public Shadows ReadOnly Property Items As ItemCollection
        Get
            Return _items
        End Get
    End Property

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        e.DrawBackground()
        If e.Index >= 0 Then
            Dim item As Item = _items(e.Index)
            Dim left As Integer = e.Bounds.Left
            If ImageList IsNot Nothing AndAlso item.ImageIndex >= 0 AndAlso item.ImageIndex < ImageList.Images.Count Then
                ImageList.Draw(e.Graphics, left, e.Bounds.Top, item.ImageIndex)
                left += ImageList.ImageSize.Width + 2
            End If
            TextRenderer.DrawText(e.Graphics, item.Text, e.Font, New Point(left, e.Bounds.Top), e.ForeColor)
        End If
        e.DrawFocusRectangle()
        MyBase.OnDrawItem(e)
    End Sub

    ''' <summary>An entry of the list: its text and the index of its image.</summary>
    Public Class Item
        Public Property Text As String
        Public Property ImageIndex As Integer = -1

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>The items, kept in the combo box's own list.</summary>
    Public Class ItemCollection
        Private ReadOnly _list As ComboBox.ObjectCollection

        Friend Sub New(ByVal list As ComboBox.ObjectCollection)
            _list = list
        End Sub

        Public Function Add(ByVal text As String) As Integer
            Return _list.Add(New Item With {.Text = text})
        End Function

        Default Public ReadOnly Property ItemAt(ByVal index As Integer) As Item
            Get
                Return DirectCast(_list(index), Item)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
    End Class

End Class
