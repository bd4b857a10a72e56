''' <summary>
''' A user-made tree entry that runs several modules in turn (settings MacroNodes / MacroMembers).
''' Text is its caption; Members holds the MasterFileIDs it runs. It can be a hot key's Tag, so it
''' is serializable.
''' </summary>
<Serializable()> _
Public Class MacroNode

    Public Property Text As String = ""
    Public Property Members As New List(Of String)

    Public Sub New(ByVal theText As String)
        Text = theText
    End Sub

End Class
