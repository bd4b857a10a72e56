Imports TELTANORNetShared

Partial Public Class frmMasterFileSelect
    Inherits System.Windows.Forms.Form


#Region "Declarations"
    'This table is used to store data
    ' CurrDataTable and CurrSortMode: the full copies (backing fields _currDataTable, _currSortMode) are in frmMasterFileSelect.SortAndSubmit.vb.
    'Public Property CurrDataTable As DataTable

    'Private currentSortModeValue As SortMode
    'Public Property CurrSortMode As SortMode
    '    Get
    '        Return currentSortModeValue
    '    End Get
    '    Set(value As SortMode)
    '        currentSortModeValue = value
    '    End Set
    'End Property

    'This event passes info back to the calling form
    ''' <summary>
    ''' Upper bound 20 gives 21 slots, indexes 0 through 20; the two arrays have the same size.
    ''' </summary>
    Private arrayEntryFound() As Boolean = New Boolean(20) {}
    Private arrayEntryValue() As String = New String(20) {}
    ''' <summary>
    ''' Held per instance, so each open window keeps its own value.
    ''' </summary>
    Private strMFType As String
    Private WithEvents _XDSCB As New MyXDSCallBack
    Private booSortByCode As Boolean = False
    Private booSortByDesc As Boolean = False
    Private _currSortMode As SortMode = SortMode.ByCode
#End Region

    Public Sub New(ByVal CallingForm As String, ByVal MFType As String, ByVal UseOnlyExistingCodes As Boolean, ByVal selectedSortMode As SortMode)
        ' Passes Nothing for the table, so CurrDataTable starts empty when this overload is used.
        Me.New(CallingForm, MFType, Nothing, UseOnlyExistingCodes, selectedSortMode)
    End Sub

    Public Sub New(ByVal CallingForm As String, ByVal MFType As String, ByVal dataTbl As DataTable, ByVal UseOnlyExistingCodes As Boolean, ByVal selectedSortMode As SortMode)
        InitializeComponent()
        booUseOnlyExistingCodes = UseOnlyExistingCodes
        ' Stored lowercased, so later comparisons against these values must use lowercase text.
        strCallingForm = LCase(CallingForm)
        strMFType = LCase(MFType)
        CurrDataTable = dataTbl
        CurrSortMode = selectedSortMode
    End Sub


End Class
