' Parses one fixed-width salary projection row into three amount fields, an array of bonus code
' records and a reserved tail. GetData clears the fields, runs the query on the given DataManager
' and passes only the first returned row to GetDataFromString, which cuts it at fixed offsets. The
' Boolean result is the only sign of success, and after a failure the fields may be blank or
' partly filled.
Imports FenvaZo.DataManager

Namespace EAManager
Public Class SALARY_PROJECTION_RECORD

    ''' <summary>
    ''' Row width is 12 + 12 + 12 for the amounts, 1560 for the bonus area and 50 for the tail, 1646
    ''' in all; characters past it are ignored.
    ''' </summary>
    Public Shared ReadOnly BUFFERSIZE As Integer = 1646
    Private _TotalProjectionAmount As String, _BaseProjectionAmount As String
    Private _TotalProjectedBonusAmount As String
    Private _BonusCodes() As EMPLOYEE_BONUS_CODE
    Private _RFU As String

    ''' <summary>
    ''' Fields stay Nothing until GetData runs Initialize.
    ''' </summary>
    Public Sub New()

    End Sub

    Private Sub Initialize()
        _TotalProjectionAmount = ""
        _BaseProjectionAmount = ""
        _TotalProjectedBonusAmount = ""
        _BonusCodes = Nothing
        _RFU = ""
    End Sub

    Private Function GetDataFromString(theString As String) As Boolean
        Dim bSuccess As Boolean = False
        Dim theLocalString As String = theString

        If String.IsNullOrEmpty(Trim(theLocalString)) Then Return bSuccess
        ' A blank or short row fails before any field is set, so the fields keep their cleared
        ' values.
        If theLocalString.Length < BUFFERSIZE Then Return bSuccess

        Try
            bSuccess = True
            _TotalProjectionAmount = theLocalString.Substring(0, 12)
            _BaseProjectionAmount = theLocalString.Substring(12, 12)
            _TotalProjectedBonusAmount = theLocalString.Substring(24, 12)
            ' The 1560-character bonus area is split into chunks of
            ' EMPLOYEE_BONUS_CODE.BUFFERSIZE, so the number of codes follows that size rather than
            ' a fixed count.
            Dim BonusCodesData As String() = SplitStringIntoFixedSizeStringArray(theString.Substring(36, 1560), EMPLOYEE_BONUS_CODE.BUFFERSIZE)
            ' UBound is the last index, so the array gets exactly one element per chunk.
            Me._BonusCodes = New EMPLOYEE_BONUS_CODE(UBound(BonusCodesData)) {}
            Dim x As Integer = 0
            For Each theItem As String In BonusCodesData
                _BonusCodes(x) = New EMPLOYEE_BONUS_CODE(theItem)
                x += 1
            Next
            ' Only the tail is trimmed; the amounts keep their padding.
            _RFU = theString.Substring(1596, 50).Trim
        Catch ex As Exception
            bSuccess = False
        End Try

        Return bSuccess
    End Function

    Public Function GetData(DM As DataManager.DataManager) As Boolean
        Initialize()

        Dim bSuccess As Boolean = False
        Dim outputValues As String() = Nothing
        ' Rows after the first are ignored, and an empty or missing result gives False.
        If DM.ExecuteQueryCommand(outputValues) And (Not outputValues Is Nothing AndAlso outputValues.Length > 0) Then
            bSuccess = GetDataFromString(outputValues(0))
        End If

        Return bSuccess
    End Function

    Public Property TotalProjectionAmount() As String
        Get
            Return _TotalProjectionAmount
        End Get
        Set(ByVal Value As String)
            _TotalProjectionAmount = Value
        End Set
    End Property

    Public Property BaseProjectionAmount() As String
        Get
            Return _BaseProjectionAmount
        End Get
        Set(ByVal Value As String)
            _BaseProjectionAmount = Value
        End Set
    End Property

    Public Property TotalProjectedBonusAmount() As String
        Get
            Return _TotalProjectedBonusAmount
        End Get
        Set(ByVal Value As String)
            _TotalProjectedBonusAmount = Value
        End Set
    End Property

    Public Property BonusCodes() As EMPLOYEE_BONUS_CODE()
        Get
            Return _BonusCodes
        End Get
        Set(ByVal Value As EMPLOYEE_BONUS_CODE())
            _BonusCodes = Value
        End Set
    End Property

    Public Property RFU() As String
        Get
            Return _RFU
        End Get
        Set(ByVal Value As String)
            _RFU = Value
        End Set
    End Property
End Class
End Namespace
