Public Class HRJobLauncher
   Private Const _COMMAND As String = "04"
   Private Const _OPTION As String = "01"
   Private _ReportMessage As String
   Private _StatusMessage As String
   Private _ErrorDescription As String
   Private _LineCount As Integer
   Private _JobNumber As String
   Private _JobScriptLines() As String
   Private _IsSubmitting As Boolean
   Private _IsProcessing As Boolean
   Private TI As TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo
   Private CI As TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo

   ' You may receive status information from any of these methods.
   ' GetReportMessage() provides a message intended to be displayed to the user.
   ' GetStatusMessage() is intended to be viewed by the developer in debug mode.
   ' To detect whether the action was successful, test the method's return value:
   ' True for successful execution, False otherwise. If False, you may access the
   ' error description in GetErrorDescription().

   ' Immediate Submit
   ' SubmitJob()
   Public Function GetReportMessage() As String
      Return _ReportMessage
   End Function
   Public Function GetStatusMessage() As String
      Return _StatusMessage
   End Function
   Public Function GetErrorDescription() As String
      Return _ErrorDescription
   End Function
   Public Function GetLineCount() As Integer
      Return _LineCount
   End Function
   Public Function GetJobNumber() As String
      Return _JobNumber
   End Function
   Public Function GetJobScriptLines() As String()
      Return _JobScriptLines
   End Function

   ' Input:   StreamData is a string.
   '          LinkNodeText is a string to be stored in __LastLinkNodeText.
   ' Process: Submit a job with the ending key string in StreamData.
   ' Output:  True if successful.
   Public Function SubmitJob(ByVal StreamData As String, _
      ByVal LinkNodeText As String) As Boolean
      If _IsSubmitting = True OrElse _IsProcessing = True Then
         Return False
      End If

      EntryPoint.__LastLinkNodeText = LinkNodeText

      ' Reset the report
      _ReportMessage = ""
      _StatusMessage = ""
      _ErrorDescription = ""
      _LineCount = 0
      _JobNumber = ""
      ReDim _JobScriptLines(1)

      ' Manage state
      _IsSubmitting = True
      _IsProcessing = False

      ' Pass the parameters to the communication layer
      LaunchJob(StreamData)

      ' Keep processing until we're done
      Do While _IsSubmitting = True OrElse _IsProcessing = True
         System.Windows.Forms.Application.DoEvents()
      Loop

      ' Return value (True or False) based on success
      Return (_ErrorDescription = "")
   End Function

   ' Initiate communication with server
   Private Sub LaunchJob(ByVal StreamData As String)
      ' Important:  How do you know that the job you launched succeeded?
      ' GetAnyMessage() will return the most recent DAT02 message received from 
      ' the server, as long as the message was not RO610 or RI612.  Therefore, you 
      ' must keep a copy of the last message sent to the server with a verifiable 
      ' time stamp.  The message that comes back from the server has to have a time
      ' stamp later or equal to the time stamp of your store copy. How do you know 
      ' this?  GetAnyMessageDate() will always return the time stamp of the last
      ' received message, as long as the message was not RO610 or RI612.  So, you 
      ' have to keep a store copy and compare it to the "GetAnyMessageDate() + delta".
      EntryPoint.__LastJobTime = Now
      EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
      EntryPoint._SCB.ResetRecords()
      EntryPoint._SCB.SuppressStatus = True

      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessReport
      AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessReport
      RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
      AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

      TI = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("HRE", "HRXSUB", "GENERAL")
      CI = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(TI, _COMMAND, _OPTION, "00", "N", StreamData)
      EntryPoint._MySocketProxy.SendCommand(TI, CI)

      Dim startTime As Date = Now
      Dim theDelta As TimeSpan = Now - startTime
      Do While _IsSubmitting = True
         System.Windows.Forms.Application.DoEvents()
         theDelta = Now - startTime
         'Check for Timeout of 2 minutes.
         If theDelta.TotalSeconds >= 120 Then
            HandleTimeout(Nothing)
            _StatusMessage = "Request timed out after 2 minutes.  Request cancelled."
            _IsSubmitting = False
         End If
      Loop
      Do While _IsProcessing = True
         System.Windows.Forms.Application.DoEvents()
      Loop
   End Sub

   ' Callback from the communication layer to consume data.
   ' Check the value of strStatus if you are concerned with successful processing.
   ' Check the value of strInfo for the contents of the report.
   Protected Friend Sub ProcessReport(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
      If MH.strCmd = _COMMAND AndAlso MH.strOption = _OPTION Then
         _IsProcessing = True
         _IsSubmitting = False

         Select Case MH.strStatus
            Case "03"   '' Success
               EntryPoint.__LastJobNumber = Left(strInfo, 10).Trim
               _JobNumber = EntryPoint.__LastJobNumber
               _StatusMessage = "Last Job " & EntryPoint.__LastJobNumber
               _ReportMessage = "Job launched: " & EntryPoint.__LastJobNumber

               ' Stop listening
               RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessReport
               RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

               ' Break the job into lines of 72 (MPE) or 128 characters
               ' to display it to the user
               Dim recordLength As Integer
               If __MPE Then recordLength = 72 Else recordLength = 128
               _JobScriptLines = SplitRecords(EntryPoint._SCB.Records, recordLength)
               _LineCount = _JobScriptLines.Length
               _IsProcessing = False

            Case Else   '' Any other status is an error
               ' Error launching job
               ' Set error description
               ' Stop listening
               RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessReport
               RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

               _StatusMessage = "Error launching Job! "
               _ReportMessage = _StatusMessage
               _ErrorDescription = strInfo

               ' Finished
               _IsProcessing = False

         End Select
      End If
   End Sub
   Private Function getJobScriptLine(ByVal s1 As String) As String
      If s1 = "PACT" Then
         Return " !" & s1.Trim
      Else
         Return " " & s1.Trim & Environment.NewLine
      End If
   End Function
   Private Sub HandleTimeout(ByVal sender As Object)
      Try
         RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessReport
      Catch ex As Exception
      End Try
      Try
         RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
      Catch ex As Exception
      End Try
      _ErrorDescription = "Request timed out.  No reply from server."
      _IsSubmitting = False
      _IsProcessing = False
   End Sub
End Class
