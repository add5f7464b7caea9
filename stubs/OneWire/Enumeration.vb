' Stand-in for the J# runtime's java.util.Enumeration: steps through a set of elements.
Namespace java.util

    Public Interface Enumeration

        Function hasMoreElements() As Boolean

        Function nextElement() As Object

    End Interface

    ' Enumeration over a fixed list of items.
    Friend Class ListEnumeration
        Implements Enumeration

        Private ReadOnly _items As IList(Of Object)
        Private _index As Integer

        Friend Sub New(items As IList(Of Object))
            _items = items
        End Sub

        Public Function hasMoreElements() As Boolean Implements Enumeration.hasMoreElements
            Return _index < _items.Count
        End Function

        Public Function nextElement() As Object Implements Enumeration.nextElement
            Dim item As Object = _items(_index)
            _index += 1
            Return item
        End Function

    End Class

End Namespace
