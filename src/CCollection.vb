''' <summary>
''' Wraps a Visual Basic Collection, whose positions start at 1, behind zero-based indexes by adding
''' 1 to every integer index before it reaches the inner collection. Derived classes store and read
''' items through the protected BaseAdd and BaseItem members. Callers remove, probe, count,
''' enumerate and copy through the public ones. Read and add failures are rethrown as a new
''' Exception, while Remove and Find swallow them.
''' </summary>
Public Class CCollection
  Implements ICollection
  Implements IEnumerable

  Private mcolCollection As New Collection

  Protected Function BaseItem(Index As Integer) As Object
    Try
      ' Index 0 maps to Item(1). The rethrown exception keeps the message and the original's inner
      ' exception, not the original exception itself.
      BaseItem = mcolCollection.Item(Index + 1)
    Catch ex As Exception
      Throw New Exception(ex.Message, ex.InnerException)
    End Try
  End Function

  Protected Function BaseItem(Key As String) As Object
    Try
      BaseItem = mcolCollection.Item(Key)
    Catch ex As Exception
      Throw New Exception(ex.Message, ex.InnerException)
    End Try
  End Function
  Protected Sub BaseAdd(ByRef Item As Object, Optional Key As String = Nothing, Optional Before As Object = Nothing, Optional After As Object = Nothing)
    Try
      mcolCollection.Add(Item, Key, Before, After)
    Catch ex As Exception
      Throw New Exception(ex.Message, ex.InnerException)
    End Try
  End Sub

  ''' <summary>
  ''' A missing index leaves the collection unchanged and raises nothing.
  ''' </summary>
  Public Sub Remove(Index As Integer)
    Try
      mcolCollection.Remove(Index + 1)
    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' A missing key leaves the collection unchanged and raises nothing.
  ''' </summary>
  Public Sub Remove(Key As String)
    Try
      mcolCollection.Remove(Key)
    Catch ex As Exception
      ex = Nothing
    End Try
  End Sub

  Public Sub Clear()
    ' Replaces the inner collection rather than emptying it, so SyncRoot returns a different
    ' object afterwards.
    mcolCollection = New Collection
  End Sub

  Public Sub New()
    mcolCollection = New Collection
  End Sub

  Public Function Find(Index As Integer) As Boolean
    ' Example: Find(0) probes Item(1), the first stored element.
    Return FindItem(Index + 1)
  End Function
  Public Function Find(Key As String) As Boolean
    Return FindItem(Key)
  End Function
  Private Function FindItem(ItemIndex As Object) As Boolean
    Try
      ' Probes by reading the item: a read that throws, such as an absent key or an out-of-range
      ' index, yields False.
      Dim Fail As Object = mcolCollection.Item(ItemIndex)
      Return True
    Catch ex As Exception
      ex = Nothing
      Return False
    Finally

    End Try
  End Function

  Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
    Return mcolCollection.GetEnumerator
  End Function

  Private _RowIndex As Integer
  ''' <summary>
  ''' Only stored here; no member of this class reads it.
  ''' </summary>
  Public Property RowIndex As Integer
    Get
      Return _RowIndex
    End Get
    Set
      _RowIndex = Value
    End Set
  End Property

  ''' <summary>
  ''' Returns the number of items in the collection (read-only)
  ''' </summary>
  ''' <returns>
  ''' Integer -> Number of items in the collection
  ''' </returns>
  Public ReadOnly Property Count() As Integer Implements ICollection.Count
    Get
      Return mcolCollection.Count
    End Get
  End Property

  Public ReadOnly Property IsSynchronized() As Boolean Implements ICollection.IsSynchronized
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property SyncRoot() As Object Implements ICollection.SyncRoot
    Get
      Return mcolCollection
    End Get
  End Property

  Public Sub CopyTo(array As Array, index As Integer) Implements ICollection.CopyTo
    For i As Integer = 0 To (mcolCollection.Count - 1)
      ' Example: with three items and index 5, array slots 5, 6 and 7 receive items 0, 1 and 2, so
      ' the array needs room from index onward.
      array.SetValue(BaseItem(i), index + i)
    Next
  End Sub

End Class
