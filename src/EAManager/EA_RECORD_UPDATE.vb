' Sends employee position record updates to a server as message command "11", using the
' DataManager held by each instance and choosing the operation through the option code. The
' constructor fixes the update mode, DISSN and FY, and every per-record request buffer reuses
' them. BeginTransaction (option 18) and EndTransaction (option 19) send empty buffers.
' UpdateEARecords (option 17) and ValidatePercentage (option 20) send one request per record and
' stop at the first failure. Each call fills the shared _MC field, passes it to SetServerCommand
' and then runs ExecuteNonQueryCommand, so calls on one instance must not overlap.
#Region " Imports "

Imports System.Text

Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.DataAccessLayer.ConstantsAndStructures

#End Region

Namespace EAManager

#Region " EA_RECORD_UPDATE Class "

    Public Class EA_RECORD_UPDATE

#Region " Constructor "

        ''' <summary>
        ''' Only stores the data manager and the three values copied into each request buffer built
        ''' later; nothing is sent here.
        ''' </summary>
        Public Sub New(ByVal DM As DataManager.DataManager, ByVal theUpdateMode As String, ByVal theDISSN As String, ByVal theFY As String)

            _DM = DM
            _UpdateMode = theUpdateMode
            _DISSN = theDISSN
            _FY = theFY

        End Sub

#End Region

#Region " Properties, Data Members, and Methods "

#Region " Data Members "

        Private _DM As DataManager.DataManager
        ''' <summary>
        ''' Reused command descriptor; every method sets its socket, command, option and buffer
        ''' before handing it to the data manager, so no value from an earlier call carries over.
        ''' </summary>
        Private _MC As DataManager.MESSAGE_COMMAND
        Private _UpdateMode As String
        Private _DISSN As String
        Private _FY As String

#End Region

#Region " Subroutines "

        ''' <summary>
        ''' Returns the data manager's result of executing command 11 with option 18 and an empty
        ''' buffer.
        ''' </summary>
        Public Function BeginTransaction() As Boolean

            Dim theRequestBuffer As String = ""

            _MC.SearchSocket = _MySocketProxy
            _MC.RequestBuffer = theRequestBuffer
            _MC.MessageCommand = "11"
            _MC.MessageOption = "18"

            _DM.SetServerCommand(_MC)
            Return _DM.ExecuteNonQueryCommand()

        End Function

        ''' <summary>
        ''' Same flow as BeginTransaction, but with option 19.
        ''' </summary>
        Public Function EndTransaction() As Boolean

            Dim theRequestBuffer As String = ""

            _MC.SearchSocket = _MySocketProxy
            _MC.RequestBuffer = theRequestBuffer
            _MC.MessageCommand = "11"
            _MC.MessageOption = "19"

            _DM.SetServerCommand(_MC)
            Return _DM.ExecuteNonQueryCommand()

        End Function

        ''' <summary>
        ''' Returns False at the first failed record and leaves the later records unsent. An empty
        ''' array also returns False, because the result starts as False and the loop never runs.
        ''' </summary>
        Public Function UpdateEARecords(ByVal ParamArray _EPRecords() As EMPLOYEE_POSITION_RECORD) As Boolean

            Dim _EARUR As EA_RECORD_UPDATE_REQUEST_BUFFER
            Dim theBooleanResult As Boolean = False

            For Each EPRecord As EMPLOYEE_POSITION_RECORD In _EPRecords

                _EARUR = New EA_RECORD_UPDATE_REQUEST_BUFFER(_UpdateMode, _DISSN, _FY, EPRecord)
                _MC.SearchSocket = _MySocketProxy
                _MC.MessageCommand = "11"
                _MC.MessageOption = "17"
                _MC.RequestBuffer = _EARUR

                _DM.SetServerCommand(_MC)
                theBooleanResult = _DM.ExecuteNonQueryCommand()

                If Not theBooleanResult Then Exit For

            Next
            Return theBooleanResult

        End Function

        ''' <summary>
        ''' On the first record the server rejects, writes that record's PositionNumber to
        ''' positionNumber and returns False. When every record passes, or the array is empty,
        ''' positionNumber is left unchanged; an empty array returns False.
        ''' </summary>
        Public Function ValidatePercentage(ByRef positionNumber As String, ByVal ParamArray _EPRecords() As EMPLOYEE_POSITION_RECORD) As Boolean

            Dim sb As StringBuilder = New StringBuilder(62)
            Dim theBooleanResult As Boolean = False
            Dim _EARUR As EA_RECORD_UPDATE_REQUEST_BUFFER
            ' Socket, command and option are set once before the loop because only the buffer
            ' changes from record to record.
            _MC.SearchSocket = _MySocketProxy
            _MC.MessageCommand = "11"
            _MC.MessageOption = "20"

            For Each EPRecord As EMPLOYEE_POSITION_RECORD In _EPRecords

                _EARUR = New EA_RECORD_UPDATE_REQUEST_BUFFER(_UpdateMode, _DISSN, _FY, EPRecord)
                _MC.RequestBuffer = _EARUR.ToStringForPercentageValidation()

                _DM.SetServerCommand(_MC)
                theBooleanResult = _DM.ExecuteNonQueryCommand()
                If Not theBooleanResult Then
                    positionNumber = EPRecord.PositionNumber
                    Exit For
                End If
            Next
            Return theBooleanResult

        End Function

#End Region

#End Region

    End Class

#End Region

End Namespace
