' Keeps one shared table of district rows, each read by its "No", "Access" and "DataObject"
' columns, where "DataObject" holds a PERPAY.DISTRICT. The table is replaced through
' DistrictDataSet, and every lookup filters or scans that same table, so it must be set before the
' lookups return real data. The display-name and access lookups filter by "No". The dropdown
' builds a new two-column No/Display table, sorts it by display text and can put an "All
' Districts" row first.
Option Explicit On
Option Strict Off

Imports TELTANORSystem.Databases
Public NotInheritable Class DistrictRecords

    ''' <summary>
    ''' Shared by every caller; it starts empty with no columns until DistrictDataSet is assigned.
    ''' </summary>
    Private Shared _DistrictsDataSet As New DataTable("DistrictsDataSet")


#Region "Public Shared Properties"
    Public Shared Property DistrictDataSet() As DataTable
        Set(value As DataTable)
            _DistrictsDataSet = value
        End Set
        Get
            ' Get returns a copy, so a caller's edits never reach the shared table; Set stores the
            ' given table itself.
            Return _DistrictsDataSet.Copy
        End Get
    End Property

    ''' <summary>
    ''' This default property is an instance member, so it is read through an instance, e.g.
    ''' records("05").
    ''' </summary>
    Default Public ReadOnly Property DisplayDistrict(ByVal District As String) As String
        Get
            Return DistrictDisplayName(District)
        End Get
    End Property

    ''' <summary>
    ''' Shows the first matching row whose DataObject can be read as "No - Name", e.g. "05 - North";
    ''' if no row matches or none can be read, the input text comes back unchanged.
    ''' </summary>
    Private Function DistrictDisplayName(ByVal District As String) As String

        Dim DistrictName As String = District
        Dim Query As String = "No= '" & District & "'"
        Dim tmpDataView As DataView = New DataView(_DistrictsDataSet, Query, "No", _
                DataViewRowState.CurrentRows)
        For Each Item As DataRowView In tmpDataView
            Dim _Dist As PERPAY.DISTRICT = Nothing
            Try
                ' A missing column or a value that cannot convert leaves _Dist as Nothing, and the
                ' row is skipped.
                _Dist = Item("DataObject")
            Catch ex As Exception
                ' ignore the exception.
            End Try
            If Not IsNothing(_Dist) Then
                DistrictName = _Dist.No & " - " & _Dist.Name
                Exit For
            End If
        Next
        Return DistrictName

    End Function
    ''' <summary>
    ''' Returns True when any row with a matching No has Access "Y"; any exception, such as District
    ''' being Nothing, leaves the result False.
    ''' </summary>
    Public Shared Function HasAccessToDistrict(ByVal District As String) As Boolean
        Dim Retvalue As Boolean = False
        Try
            Dim SearchString As String = District

            ' A three-character code keeps its second and third characters, e.g. "105" becomes
            ' "05", before filtering.
            If SearchString.Length = 3 Then
                SearchString = Mid(District, 2, 2)
            End If

            Dim Query As String = "No= '" & SearchString & "'"
            Dim tmpDataView As DataView = New DataView(_DistrictsDataSet, Query, "No", _
                    DataViewRowState.CurrentRows)
            For Each Item As DataRowView In tmpDataView

                ' The loop does not stop at the first hit; any "Y" row is enough for True.
                If Item("Access").ToString = "Y" Then
                    Retvalue = True
                End If
            Next
        Catch ex As Exception
            ' ignore the exception
        End Try
        Return Retvalue
    End Function
    ''' <summary>
    ''' Same as the four-argument overload, with no "All Districts" row.
    ''' </summary>
    Public Shared ReadOnly Property DistrictDropdown(ByVal Year As String,
                ByVal IncludeBlankLine As Boolean,
                ByVal EnforceChgDis As Boolean) As System.Data.DataTable
        Get
            Return GetDistrictList(Year, IncludeBlankLine, EnforceChgDis, False)
        End Get

    End Property
    Public Shared ReadOnly Property DistrictDropdown(ByVal Year As String,
             ByVal IncludeBlankLine As Boolean,
            ByVal EnforceChgDis As Boolean, ByVal IncludeAllDist As Boolean) As System.Data.DataTable
        Get
            Return GetDistrictList(Year, IncludeBlankLine, EnforceChgDis, IncludeAllDist)
        End Get

    End Property
    ''' <summary>
    ''' Adds one row for each district whose DataObject can be read; numbers are left-padded to two
    ''' digits, e.g. "5" gives No "05" and Display "05 - Name". DistCount counts these rows and
    ''' ignores the blank line.
    ''' </summary>
    Private Shared Function GetDistrictList(ByVal Year As String,
                ByVal IncludeBlankLine As Boolean,
                ByVal EnforceChgDis As Boolean, ByVal IncludeAllDist As Boolean) As DataTable
        Dim Retvalue As New DataTable("DistrictDataSet")
        Dim DistCount As Integer = 0
        Try

            Retvalue.Clear()
            Retvalue.Columns.Add("No", System.Type.GetType("System.String"))
            Retvalue.Columns.Add("Display", System.Type.GetType("System.String"))

            Dim NewRow As DataRow
            If IncludeBlankLine = True Then
                NewRow = Retvalue.NewRow
                NewRow("No") = " "
                NewRow("Display") = " "
                Retvalue.Rows.Add(NewRow)
            End If

            For Each Item As System.Data.DataRow In _DistrictsDataSet.Rows
                Dim DistData As PERPAY.DISTRICT = Nothing
                Try
                    DistData = Item("DataObject")
                Catch ex As Exception
                    ' ignore exceptions.
                End Try
                If Not IsNothing(DistData) Then
                    If EnforceChgDis Then
                        Dim HasAccess As Boolean = False
                        Try

                            ' TryCast gives Nothing for a non-string value, so only a String "Y"
                            ' grants access.
                            If TryCast(Item("Access"), String) = "Y" Then
                                HasAccess = True
                            End If
                        Catch ex As Exception
                            ' ignore exceptions
                        End Try
                        If HasAccess Then
                            DistCount += 1
                            NewRow = Retvalue.NewRow
                            NewRow("No") = DistData.No.PadLeft(2, "0"c)
                            NewRow("Display") = DistData.No.PadLeft(2, "0"c) & " - " & DistData.Name.Trim
                            Retvalue.Rows.Add(NewRow)
                        End If
                    Else
                        DistCount += 1
                        NewRow = Retvalue.NewRow
                        NewRow("No") = DistData.No.PadLeft(2, "0"c)
                        NewRow("Display") = DistData.No.PadLeft(2, "0"c) & " - " & DistData.Name.Trim
                        Retvalue.Rows.Add(NewRow)
                    End If
                End If
            Next
        Catch internalExc As Exception
            ' On an error, the rows added so far come back unsorted and with no "All Districts"
            ' row.
            Return Retvalue
        End Try
        Dim SortColumn As String = ""
        Dim SortOrder As String = ""
        Dim SortExpression As String = ""
        SortColumn = "Display"
        SortOrder = " ASC"
        SortExpression = "{0} {1}"
        ' Only the DefaultView is sorted ("Display  ASC"); the table's own rows keep their
        ' insertion order unless the next block runs.
        Retvalue.DefaultView.Sort = String.Format(SortExpression, SortColumn, SortOrder)

        ' Include the 'All Districts' 
        If IncludeAllDist = True AndAlso DistCount > 1 Then
            ' ToTable copies the rows in sorted order. Clearing the sort keeps the row inserted at
            ' index 0 first. The row is added only for two or more districts, so a single district
            ' gets none.
            Dim _DistList As DataTable = Retvalue.DefaultView.ToTable
            _DistList.DefaultView.Sort = String.Empty
            Dim AllRow As DataRow = _DistList.NewRow()
            AllRow("No") = "ALL"
            AllRow("Display") = "All Districts"
            _DistList.Rows.InsertAt(AllRow, 0)
            Retvalue = _DistList.Copy
        End If
        Return Retvalue

    End Function

#End Region

End Class
