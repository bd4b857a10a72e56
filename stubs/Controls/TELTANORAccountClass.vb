' Stand-in for the missing TELTANOR framework's controls: the account-number layout (SharedClasses.TELTANORAccountClass).

Namespace TELTANORSystem.GUI.Controls.SharedClasses

    ' A district's account number layout: FldCount fields, each FldLen long, numeric or not, and
    ' followed by its delimiter. The program (SetUpAccountClass) sets it and reads nothing back.
    Public Class TELTANORAccountClass
        Private _len(-1) As Integer, _delim(-1) As Char, _numeric(-1) As Boolean, _count As Integer
        Public Property AcctTitle As String
        Public Property AllowLookUp As Boolean
        Public Property DataName As String

        Public Property FldCount As Integer
            Get
                Return _count
            End Get
            Set(value As Integer)
                _count = Math.Max(0, value)
                ReDim Preserve _len(_count - 1) : ReDim Preserve _delim(_count - 1) : ReDim Preserve _numeric(_count - 1)
            End Set
        End Property
        Public Property FldLen(i As Integer) As Integer
            Get
                Return _len(i)
            End Get
            Set(value As Integer)
                _len(i) = value
            End Set
        End Property
        Public Property FldDelimiter(i As Integer) As Char
            Get
                Return _delim(i)
            End Get
            Set(value As Char)
                _delim(i) = value
            End Set
        End Property
        Public Property FldNumeric(i As Integer) As Boolean
            Get
                Return _numeric(i)
            End Get
            Set(value As Boolean)
                _numeric(i) = value
            End Set
        End Property

        Public Sub Setup()
        End Sub
    End Class

End Namespace
