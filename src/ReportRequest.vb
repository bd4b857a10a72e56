' Builds a report request from command-line arguments by joining them, splitting on commas into
' key=value pairs and copying known keys into properties, then deriving RepName from ModID. Parse
' is the entry point for external callers, and SplitKeyValueParts supplies the key/value pairs it
' reads. Requests compare equal, and hash alike, by RepName alone. Every constructed instance
' bumps a shared counter.
Option Strict On

''' <summary>
''' represents a report request to be consumed by embedded reports in this assembly.
''' </summary>
Public Class ReportRequest
    Implements IEquatable(Of ReportRequest)

#Region "Construction and Initialization"

    Public Sub New()
        MyBase.New()
        ' tally it.
        InstanceCount += 1
    End Sub

    Public Shared Function Parse(ByVal parms As String()) As ReportRequest
        ' A missing or empty argument array yields Nothing instead of a request with only default
        ' values.
        If parms Is Nothing Then
            Return Nothing
        ElseIf parms.Length <= 0 Then
            Return Nothing
        End If
        Dim req As New ReportRequest()
        req.IsExternal = True
        req.RawCommandLine = parms
        ' Arguments are joined with spaces before splitting on commas, so a pair may span several
        ' arguments. For example, {"source=a,", "group=b"} becomes "source=a, group=b", which
        ' yields the parts "source=a" and " group=b".
        Dim parts As String() = Split(Join(parms, " "), ",")
        For Each part As String In parts
            If part IsNot Nothing Then
                Dim kv As String() = SplitKeyValueParts(part)
                ' Parts without "=" arrive with a Nothing key, which matches none of the names
                ' below and so is ignored. Key matching is case-sensitive except for the two
                ' spellings of desc.
                If kv IsNot Nothing Then
                    If kv(0) = "input-file" Then
                        req.InputFile = kv(1)
                    ElseIf kv(0) = "source" Then
                        req.Source = kv(1)
                    ElseIf kv(0) = "group" Then
                        req.Group = kv(1)
                    ElseIf kv(0) = "modid" Then
                        req.ModID = kv(1)
                    ElseIf kv(0) = "desc" Or kv(0) = "DESC" Then
                        req.RepDescription = kv(1)
                    End If
                End If
            End If
        Next
        Try
            ' RepName is the ModID text after "QACA" and one more character, trimmed. For example,
            ' "QACA-Sales" gives index 0, and Substring(0+4+1) gives "Sales". The default ModID
            ' "QACA" makes Substring(5) go past the end and throw, so the catch leaves RepName as
            ' Nothing.
            If req.ModID.IndexOf("QACA") >= 0 Then
                req.RepName = Trim(req.ModID.Substring(req.ModID.IndexOf("QACA") + "QACA".Length + 1))
            End If
        Catch ex As Exception
        End Try
        Return req
    End Function

    ''' <summary>
    ''' Whitespace-only or empty input returns Nothing, which Parse skips. Otherwise it returns a
    ''' two-element array of trimmed key and trimmed value.
    ''' </summary>
    Private Shared Function SplitKeyValueParts(ByVal str As String) As String()
        If String.IsNullOrEmpty(Trim(str)) Then
            Return Nothing
        End If
        Dim key As String = Nothing
        Dim value As String = Nothing
        If str.Contains("=") Then
            ' Only the text between the first and second "=" becomes the value, so "a=b=c" yields
            ' key "a" and value "b".
            Dim kv As String() = Split(str, "=")
            key = Trim(kv(0))
            value = kv(1)
            Try
                value.Replace(",", Space(1))
            Catch ex As Exception
            End Try
            value = Trim(value)
        Else
            ' A part without "=" is treated as a bare value with no key.
            key = Nothing
            value = Trim(str)
            Try
                value.Replace(",", Space(1))
            Catch ex As Exception
            End Try
            value = Trim(value)
        End If
        Return New String() {key, value}
    End Function
#End Region

#Region "Property Facades"
    Private Shared _instanceCount As Integer
    Public Shared Property InstanceCount() As Integer
        Get
            Return _instanceCount
        End Get
        Private Set(ByVal value As Integer)
            _instanceCount = value
        End Set
    End Property

    Private _caller As Object
    Public Property Caller() As Object
        Get
            Return _caller
        End Get
        Set(ByVal value As Object)
            _caller = value
        End Set
    End Property

    ''' <summary>
    ''' These defaults stay in place when Parse finds no matching key.
    ''' </summary>
    Private _group As String = "jobwar"
    Public Property Group() As String
        Get
            Return _group
        End Get
        Set(ByVal value As String)
            _group = value
        End Set
    End Property

    Private _inputFile As String = Nothing
    Public Property InputFile() As String
        Get
            Return _inputFile
        End Get
        Set(ByVal value As String)
            _inputFile = value
        End Set
    End Property

    Private _isExternal As Boolean
    Public Property IsExternal() As Boolean
        Get
            Return _isExternal
        End Get
        Set(ByVal value As Boolean)
            _isExternal = value
        End Set
    End Property

    ''' <summary>
    ''' The default ModID contains "QACA", so Parse always attempts the RepName derivation, even
    ''' when no modid is given.
    ''' </summary>
    Private _modID As String = "QACA"
    Public Property ModID() As String
        Get
            Return _modID
        End Get
        Set(ByVal value As String)
            _modID = value
        End Set
    End Property

    Private _rawCommandLine As String() = Nothing
    Public Property RawCommandLine() As String()
        Get
            Return _rawCommandLine
        End Get
        Set(ByVal value As String())
            _rawCommandLine = value
        End Set
    End Property

    Private _repDescription As String = Nothing
    Public Property RepDescription() As String
        Get
            Return _repDescription
        End Get
        Set(ByVal value As String)
            _repDescription = value
        End Set
    End Property

    Private _repName As String = Nothing
    Public Property RepName() As String
        Get
            Return _repName
        End Get
        Set(ByVal value As String)
            _repName = value
        End Set
    End Property

    Private _source As String = Nothing
    Public Property Source() As String
        Get
            Return _source
        End Get
        Set(ByVal value As String)
            _source = value
        End Set
    End Property
#End Region

#Region "Equality"
    Public Overloads Function Equals(ByVal other As ReportRequest) As Boolean Implements IEquatable(Of ReportRequest).Equals
        ' VB string equality treats Nothing and "" as equal, so two requests whose RepName is
        ' unset compare equal.
        Return other IsNot Nothing AndAlso RepName = other.RepName
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' Nothing is mapped to the empty string so requests that Equals considers equal also share
        ' a hash code.
        Return If(RepName, String.Empty).GetHashCode()
    End Function

    Public Shared Operator =(ByVal a As ReportRequest, ByVal b As ReportRequest) As Boolean
        ' Two Nothing operands are equal, and a Nothing paired with an instance is not.
        Return If(a Is Nothing, b Is Nothing, a.Equals(b))
    End Operator

    Public Shared Operator <>(ByVal a As ReportRequest, ByVal b As ReportRequest) As Boolean
        Return Not (a = b)
    End Operator
#End Region

End Class
