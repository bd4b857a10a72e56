''' <summary>
''' A hot key: the key code with its modifiers (KeyValue) and the tree node it opens (Tag). Kept in
''' the serialized HotkeyManager (.hkm files), so it is serializable.
''' </summary>
<Serializable()> _
Public Class KeyCombination

    Private _KeyValue As Keys
    Private _OtherKey As Keys
    Private _Tag As Object

    Public Sub New(ByVal keyCode As Integer, ByVal validKeys() As Keys, ByVal tag As Object)
        _KeyValue = CType(keyCode, Keys)
        _OtherKey = _KeyValue And Keys.KeyCode
        _Tag = tag
    End Sub

    Public ReadOnly Property KeyValue() As Keys
        Get
            Return _KeyValue
        End Get
    End Property

    ''' <summary>
    ''' The key other than the modifiers.
    ''' </summary>
    Public Property OtherKey() As Keys
        Get
            Return _OtherKey
        End Get
        Set(ByVal value As Keys)
            _OtherKey = value
        End Set
    End Property

    Public Property Tag() As Object
        Get
            Return _Tag
        End Get
        Set(ByVal value As Object)
            _Tag = value
        End Set
    End Property

    Public ReadOnly Property IsControl() As Boolean
        Get
            Return (_KeyValue And Keys.Control) = Keys.Control
        End Get
    End Property

    Public ReadOnly Property IsShift() As Boolean
        Get
            Return (_KeyValue And Keys.Shift) = Keys.Shift
        End Get
    End Property

    Public ReadOnly Property IsAlt() As Boolean
        Get
            Return (_KeyValue And Keys.Alt) = Keys.Alt
        End Get
    End Property

End Class
