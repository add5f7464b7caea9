' Stand-in for the J# runtime's java.util.Vector: a growable list of objects.
Namespace java.util

    Public Class Vector

        Private ReadOnly _items As New List(Of Object)

        Public Sub New()
        End Sub

        Public Sub addElement(obj As Object)
            _items.Add(obj)
        End Sub

        Public Function size() As Integer
            Return _items.Count
        End Function

        Public Function elementAt(index As Integer) As Object
            Return _items(index)
        End Function

    End Class

End Namespace
