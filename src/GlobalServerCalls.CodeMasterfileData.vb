' Defines data containers for server calls that read and maintain code masterfile records and
' transmission info. Each masterfile container builds two fixed-width, space-padded strings with
' the VB Mid statement. ToString gives a lookup key, and UpdateData gives the same key plus a
' one-letter action flag, followed by the record serialized through AsString for the socket
' proxy's ServerDataType. The constructors set MasterfileData to Nothing, so a caller has to
' assign it before using it. HighestSeqNum must be seeded before GetNextSeqNum is called, because
' each call advances it by one.
Imports TELTANOR.Utilities
Imports System.Data.SqlClient

Partial Public NotInheritable Class GlobalServerCalls

    Partial Public Class AddChangeDeleteInfo
        Private _Succeeded As Boolean
        Private _ServerResponse As String
        Private _UpdatedInfo As Object

        Public Property Succeeded As Boolean
            Get
                Return _Succeeded
            End Get
            Set(value As Boolean)
                _Succeeded = value
            End Set
        End Property

        Public Property ServerResponse As String
            Get
                Return _ServerResponse
            End Get
            Set(value As String)
                _ServerResponse = value
            End Set
        End Property

        ''' <summary>
        ''' Typed as Object, so the reader has to cast it to whatever the call placed here.
        ''' </summary>
        Public Property UpdatedInfo As Object
            Get
                Return _UpdatedInfo
            End Get
            Set(value As Object)
                _UpdatedInfo = value
            End Set
        End Property

    End Class
    Public Class TransInfoData
        Public DBError As String = ""
        Public Year As String = ""
        ''' <summary>
        ''' The constructor replaces this table, so after construction its name is "RetDetailTable".
        ''' </summary>
        Public TranInfoTable As New DataTable("TranInfoTable")

        Public Overrides Function ToString() As String
            ' Only columns 1-4 are filled, with the full year; if getFullYear throws, the result
            ' stays 24 blanks.
            Dim RetStr As String = Space(24)
            Try
                Mid(RetStr, 1, 4) = modGlobal.getFullYear(Year)
            Catch ex As Exception

            End Try
            Return RetStr
        End Function

        Public Sub New()
            TranInfoTable = Nothing
            TranInfoTable = New DataTable("RetDetailTable")


            ' Every column is a string. An exception partway through is swallowed and leaves only
            ' the columns added so far.
            Try
                With TranInfoTable
                    Dim tDataColumn As New DataColumn
                    tDataColumn.ColumnName = "District"
                    tDataColumn.DataType = System.Type.GetType("System.String")
                    .Columns.Add(tDataColumn)
                    tDataColumn = New DataColumn
                    tDataColumn.ColumnName = "Name"
                    tDataColumn.DataType = System.Type.GetType("System.String")
                    .Columns.Add(tDataColumn)
                    tDataColumn = New DataColumn
                    tDataColumn.ColumnName = "Year"
                    tDataColumn.DataType = System.Type.GetType("System.String")
                    .Columns.Add(tDataColumn)
                    tDataColumn = New DataColumn
                    tDataColumn.ColumnName = "AuthReceiptID"
                    tDataColumn.DataType = System.Type.GetType("System.String")
                    .Columns.Add(tDataColumn)
                    tDataColumn = New DataColumn
                    tDataColumn.ColumnName = "AuthReceiptSID"
                    tDataColumn.DataType = System.Type.GetType("System.String")
                    .Columns.Add(tDataColumn)

                    tDataColumn = New DataColumn
                    tDataColumn.ColumnName = "Last1094BID"
                    tDataColumn.DataType = System.Type.GetType("System.String")
                    .Columns.Add(tDataColumn)
                    tDataColumn = New DataColumn
                    tDataColumn.ColumnName = "Last1094BSID"
                    tDataColumn.DataType = System.Type.GetType("System.String")
                    .Columns.Add(tDataColumn)
                    tDataColumn = New DataColumn
                    tDataColumn.ColumnName = "Last1094BStatus"
                    tDataColumn.DataType = System.Type.GetType("System.String")
                    .Columns.Add(tDataColumn)

                    tDataColumn = New DataColumn
                    tDataColumn.ColumnName = "Last1094CID"
                    tDataColumn.DataType = System.Type.GetType("System.String")
                    .Columns.Add(tDataColumn)
                    tDataColumn = New DataColumn
                    tDataColumn.ColumnName = "Last1094CSID"
                    tDataColumn.DataType = System.Type.GetType("System.String")
                    .Columns.Add(tDataColumn)
                    tDataColumn = New DataColumn
                    tDataColumn.ColumnName = "Last1094CStatus"
                    tDataColumn.DataType = System.Type.GetType("System.String")
                    .Columns.Add(tDataColumn)

                    tDataColumn = New DataColumn
                    ' These column names start with a digit, so rows have to be read by string
                    ' name such as row("1094CTransmissionOption").
                    tDataColumn.ColumnName = "1094CTransmissionOption"
                    tDataColumn.DataType = System.Type.GetType("System.String")
                    .Columns.Add(tDataColumn)

                    tDataColumn = New DataColumn
                    tDataColumn.ColumnName = "1094BTransmissionOption"
                    tDataColumn.DataType = System.Type.GetType("System.String")
                    .Columns.Add(tDataColumn)
                    .AcceptChanges()
                End With
            Catch objException As System.Exception

            End Try
        End Sub
    End Class

    Public Class ClassCodeData
        Public District As String = ""
        Public DBError As String = ""
        Public ClassCode As String = ""
        ''' <summary>
        ''' Add is the first member and has the value 0, so a new instance's UpdateMode defaults to
        ''' Add until a caller sets it.
        ''' </summary>
        Enum CCUpdateMode
            Add
            Delete
            Update
        End Enum
        Public UpdateMode As CCUpdateMode
        Public MasterfileData As New DataTable("MasterfileData")
        Public HighestSeqNum As Integer
        Public RecordToUpdate As TELTANORSystem.Databases.PERPAY.TXI_M_ACA_CLASS_CODE
        Public Sub New()
            ' This overrides the field initializer, so MasterfileData is Nothing until a caller
            ' assigns a table.
            MasterfileData = Nothing
            HighestSeqNum = 0
            RecordToUpdate = New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_CLASS_CODE
        End Sub
        Public Overrides Function ToString() As String
            ' Key layout: district in columns 1-3 and class code in 4-7, with the rest blank. For
            ' example, District "5" and ClassCode "12" give "0050012" followed by 20 spaces. Mid
            ' writes at most the stated length, so District "1234" contributes only "123".
            Dim RetStr As String = Space(27)
            Mid(RetStr, 1, 3) = District.PadLeft(3, "0")
            ' A blank class code leaves columns 4-7 as spaces. UpdateData, by contrast, always
            ' writes it, padding blank to "0000".
            If ClassCode.Trim() <> "" Then
                Mid(RetStr, 4, 4) = ClassCode.PadLeft(4, "0")
            End If
            Return RetStr
        End Function

        ''' <summary>
        ''' Pre-increments, so a HighestSeqNum of 7 returns "08" and leaves 8 stored. PadLeft never
        ''' truncates, so 99 becomes "100" with three digits.
        ''' </summary>
        Public Function GetNextSeqNum() As String
            HighestSeqNum += 1
            Return HighestSeqNum.ToString().PadLeft(2, "0")
        End Function

        Public Function UpdateData() As String
            ' Layout: district 1-3, class code 4-7, action flag 8, blanks 9-28, then the record
            ' text appended after column 28.
            Dim RetStr As String = Space(28)
            Try
                Mid(RetStr, 1, 3) = District.PadLeft(3, "0")
                Mid(RetStr, 4, 4) = ClassCode.PadLeft(4, "0")
                Select Case UpdateMode
                    Case CCUpdateMode.Add
                        Mid(RetStr, 8, 1) = "A"
                    Case CCUpdateMode.Delete
                        Mid(RetStr, 8, 1) = "D"
                    ' Covers Update and any other value the field might hold, so anything other
                    ' than Add or Delete is sent as "U".
                    Case Else
                        Mid(RetStr, 8, 1) = "U"
                End Select
                ' If anything above throws, the catch returns the partly built string, which may
                ' lack this record text.
                RetStr &= RecordToUpdate.AsString(_MySocketProxy.ServerDataType)
            Catch ex As Exception

            End Try
            Return RetStr
        End Function

    End Class

    Public Class SafeHarborData
        Public Year As String = ""
        Public DBError As String = ""
        Public SafeHarbor As String = ""
        ''' <summary>
        ''' A separate nested enum with the same name. It is a different type from
        ''' ClassCodeData.CCUpdateMode, so values cannot be assigned between the classes without
        ''' conversion.
        ''' </summary>
        Enum CCUpdateMode
            Add
            Delete
            Update
        End Enum
        Public UpdateMode As CCUpdateMode
        Public MasterfileData As New DataTable("MasterfileData")
        Public HighestSeqNum As Integer
        Public RecordToUpdate As TELTANORSystem.Databases.PERPAY.TXI_M_ACA_SAF_HARBOR
        Public Sub New()
            MasterfileData = Nothing
            HighestSeqNum = 0
            RecordToUpdate = New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_SAF_HARBOR
        End Sub
        Public Overrides Function ToString() As String
            ' Key layout: year zero-padded in columns 1-4 and code in 5-6, right-padded with a
            ' space, then 20 blanks. For example, Year "2015" and SafeHarbor "A" give "2015A "
            ' followed by 20 spaces.
            Dim RetStr As String = Space(26)
            Mid(RetStr, 1, 4) = Year.PadLeft(4, "0")
            ' A blank code leaves columns 5-6 as spaces.
            If SafeHarbor.Trim() <> "" Then
                Mid(RetStr, 5, 2) = SafeHarbor.PadRight(2, " ")
            End If
            Return RetStr
        End Function

        ''' <summary>
        ''' Same counter as in ClassCodeData: increments first, then pads to at least two digits.
        ''' </summary>
        Public Function GetNextSeqNum() As String
            HighestSeqNum += 1
            Return HighestSeqNum.ToString().PadLeft(2, "0")
        End Function

        Public Function UpdateData() As String
            ' Layout: year 1-4, code 5-6, action flag 7, blanks 8-27, then the serialized record.
            Dim RetStr As String = Space(27)
            Try
                Mid(RetStr, 1, 4) = Year.PadLeft(4, "0")
                Mid(RetStr, 5, 2) = SafeHarbor.PadRight(2, " ")
                Select Case UpdateMode
                    Case CCUpdateMode.Add
                        Mid(RetStr, 7, 1) = "A"
                    Case CCUpdateMode.Delete
                        Mid(RetStr, 7, 1) = "D"
                    Case Else
                        Mid(RetStr, 7, 1) = "U"
                End Select
                ' Any exception is swallowed, and the string built so far is returned.
                RetStr &= RecordToUpdate.AsString(_MySocketProxy.ServerDataType)
            Catch ex As Exception

            End Try
            Return RetStr
        End Function

    End Class

    Public Class OfferOfCovData
        Public Year As String = ""
        Public DBError As String = ""
        Public OfferOfCov As String = ""
        Enum CCUpdateMode
            Add
            Delete
            Update
        End Enum
        Public UpdateMode As CCUpdateMode
        Public MasterfileData As New DataTable("MasterfileData")
        Public HighestSeqNum As Integer
        Public RecordToUpdate As TELTANORSystem.Databases.PERPAY.TXI_M_ACA_OFF_OF_COV
        Public Sub New()
            MasterfileData = Nothing
            HighestSeqNum = 0
            RecordToUpdate = New TELTANORSystem.Databases.PERPAY.TXI_M_ACA_OFF_OF_COV
        End Sub
        Public Overrides Function ToString() As String
            ' Same key layout as SafeHarborData: year in 1-4 and coverage code in 5-6, padded to
            ' 26 characters.
            Dim RetStr As String = Space(26)
            Mid(RetStr, 1, 4) = Year.PadLeft(4, "0")
            If OfferOfCov.Trim() <> "" Then
                Mid(RetStr, 5, 2) = OfferOfCov.PadRight(2, " ")
            End If
            Return RetStr
        End Function

        ''' <summary>
        ''' Increments before formatting, so a HighestSeqNum of 0 yields "01".
        ''' </summary>
        Public Function GetNextSeqNum() As String
            HighestSeqNum += 1
            Return HighestSeqNum.ToString().PadLeft(2, "0")
        End Function

        Public Function UpdateData() As String
            ' Year 1-4, code 5-6, action flag 7, blanks to 27, then the AsString text of
            ' RecordToUpdate.
            Dim RetStr As String = Space(27)
            Try
                Mid(RetStr, 1, 4) = Year.PadLeft(4, "0")
                Mid(RetStr, 5, 2) = OfferOfCov.PadRight(2, " ")
                Select Case UpdateMode
                    Case CCUpdateMode.Add
                        Mid(RetStr, 7, 1) = "A"
                    Case CCUpdateMode.Delete
                        Mid(RetStr, 7, 1) = "D"
                    Case Else
                        ' Update and any unlisted value both map to "U".
                        Mid(RetStr, 7, 1) = "U"
                End Select
                RetStr &= RecordToUpdate.AsString(_MySocketProxy.ServerDataType)
            Catch ex As Exception

            End Try
            Return RetStr
        End Function

    End Class

End Class
