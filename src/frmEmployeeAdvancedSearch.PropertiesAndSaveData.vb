' Implements the data-form interface for the employee advanced-search dialog. Most interface
' properties return fixed empty values and ignore assignments. SaveData asks the user for a name,
' calls GetData, and then files the current _SearchSpec under that name in two parallel arrays and
' the saved-searches combo. Combo item i maps to array slot i-1, so combo item 0 is never stored
' or overwritten.
Option Explicit On

Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase

Partial Public Class frmEmployeeAdvancedSearch
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.IDataForm

#Region " Private Declarations "

#End Region

#Region " test for error 2149 "

    ''' <summary>
    ''' Returns whether a month/day pair forms a real calendar date. It uses the fixed non-leap year
    ''' 2007, so February 29 is rejected. For other months it relies on the Date constructor
    ''' throwing on bad input; for example, month 4 with day 31 returns False.
    ''' </summary>
    Private Function ValidateMonthDateCombination(ByVal MM As Integer, ByVal DD As Integer) As Boolean
        Dim YY As Integer = 2007

        ' February is decided before any Date is built: day 28 passes and day 29 fails.
        If MM = 2 Then
            ValidateMonthDateCombination = (DD < 29)
            Exit Function
        End If

        Try
            Dim testDate As New Date(YY, MM, DD)
        Catch ex As Exception
            ValidateMonthDateCombination = False
            Exit Function
        End Try

        ValidateMonthDateCombination = True
    End Function

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets return Nothing or Color.Empty, and sets discard the value.
    ''' </summary>
    Public Property HatchColor() As System.Drawing.Color Implements TELTANORSystem.TELTANORNetBase.IDataForm.HatchColor
        Get
            Return System.Drawing.Color.Empty
        End Get
        Set(ByVal value As System.Drawing.Color)

        End Set
    End Property

    Public Property Header() As String Implements TELTANORSystem.TELTANORNetBase.IDataForm.Header
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property ID() As String Implements TELTANORSystem.TELTANORNetBase.IDataForm.ID
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public ReadOnly Property IsDirty() As Boolean Implements TELTANORSystem.TELTANORNetBase.IDataForm.IsDirty
        Get

        End Get
    End Property

    Public Property IsLinked() As Boolean
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property Mode() As TELTANOREnumerations.DATA_FORM_MODE Implements TELTANORSystem.TELTANORNetBase.IDataForm.Mode
        Get

        End Get
        Set(ByVal value As TELTANOREnumerations.DATA_FORM_MODE)

        End Set
    End Property

    Public ReadOnly Property otherObsjDD() As System.Windows.Forms.ToolStripDropDownButton Implements TELTANORSystem.TELTANORNetBase.IDataForm.otherObsjDD
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property switchToTSM() As System.Windows.Forms.ToolStripMenuItem Implements TELTANORSystem.TELTANORNetBase.IDataForm.switchToTSM
        Get
            Return Nothing
        End Get
    End Property

#End Region

    Public Sub ResetDirtyFlag() Implements TELTANORSystem.TELTANORNetBase.IDataForm.ResetDirtyFlag
        _isDirty = False
    End Sub

    Public Sub SaveData(ByVal data As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.SaveData
        Dim DefaultString As String = Nothing
        ' Only a selection above index 0 offers the current combo text as the default name.
        Dim referenceIndex As Integer = tscmbSavedSearches.SelectedIndex()
        If referenceIndex > 0 Then
            DefaultString = tscmbSavedSearches.Text()
        End If

        Dim newSearchName As String = InputBox("Please enter the name you want to save this search with:", _
                                               "Saved Search Name Input", _
                                               DefaultString)

        If String.IsNullOrEmpty(newSearchName) Then Return

        ' Names longer than 128 characters are cut to their first 128.
        If newSearchName.Length() > 128 Then
            newSearchName = newSearchName.Substring(0, 128)
        End If

        ' GetData runs before the arrays are written, so each stored value is whatever _SearchSpec
        ' holds after this call.
        GetData(Nothing)

        Dim indexOverwrite As Integer = -1
        For index As Integer = 0 To tscmbSavedSearches.Items.Count - 1
            If tscmbSavedSearches.Items(index).ToString() = newSearchName Then
                indexOverwrite = index
                Exit For
            End If
        Next

        ' A name matching combo item 0 leaves indexOverwrite at 0, so it is treated as a new name
        ' rather than an overwrite.
        If indexOverwrite > 0 Then
            _SavedSearchesNamesArray(indexOverwrite - 1) = newSearchName
            _SavedSearchesValuesArray(indexOverwrite - 1) = _SearchSpec
        ElseIf tscmbSavedSearches.Items.Count = 11 Then
            _SavedSearchesNamesArray(0) = newSearchName
            _SavedSearchesValuesArray(0) = _SearchSpec
            tscmbSavedSearches.Items(1) = newSearchName
        Else
            ' With Count items, the new name goes into slot Count-1 and is added at combo index
            ' Count. For example, Count 4 gives slot 3 and combo index 4.
            _SavedSearchesNamesArray(tscmbSavedSearches.Items.Count - 1) = newSearchName
            _SavedSearchesValuesArray(tscmbSavedSearches.Items.Count - 1) = _SearchSpec
            tscmbSavedSearches.Items.Add(newSearchName)
        End If

        _HasStuffChanged = True

    End Sub

    Public Sub ShowForm(ByVal caller As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.ShowForm
        ' This is an exact type test, so a caller whose type derives from Form goes to the
        ' ownerless ShowDialog branch.
        If caller.GetType Is GetType(System.Windows.Forms.Form) Then
            ShowDialog(caller)
        Else
            ShowDialog()
        End If

    End Sub

    Public Sub ValidateData(ByVal data As Object) Implements TELTANORSystem.TELTANORNetBase.IDataForm.ValidateData

    End Sub

End Class
