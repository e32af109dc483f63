' Stand-in for the Windows Scripting Runtime's Dictionary (ProgId "Scripting.Dictionary"), which
' CreateObject makes: Add, Items, Keys and Count, in insertion order.
Namespace Scripting

    <System.Runtime.InteropServices.ComVisible(True), System.Runtime.InteropServices.ProgId("Scripting.Dictionary")>
    Public Class Dictionary
        Private ReadOnly keyList As New List(Of Object)
        Private ReadOnly itemList As New List(Of Object)

        Public Sub Add(ByVal Key As Object, ByVal Item As Object)
            If keyList.Contains(Key) Then Throw New ArgumentException("This key is already associated with an element of this collection")
            keyList.Add(Key)
            itemList.Add(Item)
        End Sub

        Public Function Items() As Object()
            Return itemList.ToArray()
        End Function

        Public Function Keys() As Object()
            Return keyList.ToArray()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return keyList.Count
            End Get
        End Property
    End Class

End Namespace
