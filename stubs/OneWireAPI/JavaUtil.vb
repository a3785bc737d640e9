' Stand-in for the 1-Wire API for .NET: the java.util collections that it hands back.
Namespace java.util

    Public Class Enumeration
        Private ReadOnly elements As New ArrayList
        Private position As Integer

        Public Sub New(ByVal items As IEnumerable)
            For Each item As Object In items
                elements.Add(item)
            Next
        End Sub

        Public Function hasMoreElements() As Boolean
            Return position < elements.Count
        End Function

        Public Function nextElement() As Object
            ' Past the end this throws InvalidOperationException, where
            ' java.util.Enumeration.nextElement throws NoSuchElementException.
            If Not hasMoreElements() Then Throw New InvalidOperationException("No more elements")
            position += 1
            Return elements(position - 1)
        End Function
    End Class

    Public Class Vector
        Private ReadOnly elements As New ArrayList

        Public Sub addElement(ByVal obj As Object)
            elements.Add(obj)
        End Sub

        Public Function size() As Integer
            Return elements.Count
        End Function

        Public Function elementAt(ByVal index As Integer) As Object
            Return elements(index)
        End Function
    End Class

End Namespace
