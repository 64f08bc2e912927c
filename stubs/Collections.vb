' Stand-in for the outside LibSpacejock library's collections, written for this project from the
' way the program calls them. It is not the original library.
Namespace LibSpacejock

    ''' <summary>
    ''' A keyed list with the rules of the Visual Basic Collection: positions count from 1, a key is
    ''' optional and matched without regard to case. For string items, Contains, Item and Remove
    ''' also match the value itself when no key matches.
    ''' </summary>
    Public Class clsCollection(Of T)
        Implements IEnumerable(Of T)

        Private ReadOnly Values As New List(Of T)
        Private ReadOnly Keys As New List(Of String)

        Public Sub Add(Item As T)
            Add(Item, "", Nothing, Nothing)
        End Sub

        Public Sub Add(Item As T, Key As String, Optional Before As Object = Nothing, Optional After As Object = Nothing)
            If Key Is Nothing Then Key = ""
            If Key <> "" AndAlso FindKey(Key) >= 0 Then Throw New ArgumentException("This key is already in the collection: " & Key)
            Dim Pos As Integer = Values.Count
            ' Before and After are taken only as 1-based positions, and Before wins when both are
            ' given, unlike the Visual Basic Collection, which also accepts a key there and throws
            ' when both are given.
            If Before IsNot Nothing Then
                Pos = CInt(Before) - 1
            ElseIf After IsNot Nothing Then
                Pos = CInt(After)
            End If
            Values.Insert(Pos, Item)
            Keys.Insert(Pos, Key)
        End Sub

        Default Public ReadOnly Property Item(Index As Integer) As T
            Get
                Return Values(Index - 1)
            End Get
        End Property

        Default Public ReadOnly Property Item(Key As String) As T
            Get
                Dim i As Integer = Find(Key)
                If i < 0 Then Throw New ArgumentException("Not in the collection: " & Key)
                Return Values(i)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Values.Count
            End Get
        End Property

        Public Function Contains(Key As String) As Boolean
            Return Find(Key) >= 0
        End Function

        Public Sub Remove(Index As Integer)
            Values.RemoveAt(Index - 1)
            Keys.RemoveAt(Index - 1)
        End Sub

        Public Sub Remove(Key As String)
            Dim i As Integer = Find(Key)
            If i < 0 Then Throw New ArgumentException("Not in the collection: " & Key)
            Remove(i + 1)
        End Sub

        Public Sub Clear()
            Values.Clear()
            Keys.Clear()
        End Sub

        Private Function FindKey(Key As String) As Integer
            Return Keys.FindIndex(Function(k) String.Equals(k, Key, StringComparison.OrdinalIgnoreCase))
        End Function

        Private Function Find(Key As String) As Integer
            Dim i As Integer = FindKey(Key)
            If i < 0 Then i = Values.FindIndex(Function(v) TypeOf v Is String AndAlso String.Equals(v, Key))
            Return i
        End Function

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return Values.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class clsCol
        Public Sub SortSimpleCollection_DeletesKeys(Col As clsCollection(Of String))
            Resort(Col, False)
        End Sub

        Public Sub SortSimpleCollectionReverse_DeletesKeys(Col As clsCollection(Of String))
            Resort(Col, True)
        End Sub

        Private Sub Resort(Col As clsCollection(Of String), Reverse As Boolean)
            Dim Items As New List(Of String)(Col)
            Items.Sort(StringComparer.OrdinalIgnoreCase)
            If Reverse Then Items.Reverse()
            Col.Clear()
            For Each s As String In Items
                Col.Add(s)
            Next
        End Sub

        Public Function CollectionToSJCollection(Items As IEnumerable(Of String)) As clsCollection(Of String)
            Dim Col As New clsCollection(Of String)
            For Each s As String In Items
                Col.Add(s)
            Next
            Return Col
        End Function
    End Class

End Namespace
