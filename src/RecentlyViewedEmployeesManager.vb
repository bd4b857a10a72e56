Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal

''' <summary>
''' A manager and object that stores recently viewed employees and their 
''' unique keys for the First, Last and SSN search modules.
''' 
''' Also, contains a small queue of employees for quick patching of the 
''' EmployeeSearch combobox.
''' </summary>

<Serializable()>
Public Class RecentlyViewedEmployeesManager

#Region " Events "
    ''' <summary>
    ''' Triggers after a value is enqueued.
    ''' </summary>
    Public Event StackUpdated(sender As Object, e As EventArgs)
#End Region

#Region " Private Data "
    ''' <summary>
    ''' Stores up to a specified maximum amount of employees.
    ''' </summary>
    <NonSerialized>
    Private _RecentlyViewedEmployees As New Stack(Of Employee)

    ''' <summary>
    ''' Max size of the regular Stack.
    ''' </summary>
    <NonSerialized>
    Private _SubQueueSize As Integer

    ''' <summary>
    ''' Stores up to a specified maximum amount of employees, where
    ''' this amount is typically smaller than the max Stack size.
    ''' 
    ''' The data in this queue should reflect the data that is in the 
    ''' larger Stack.
    ''' </summary>
    Private _SubQueue As New Queue(Of Employee)
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Does not save the cleared state to disk.
    ''' </summary>
    Public Function ClearEmployee() As Boolean
        Try
            Me._RecentlyViewedEmployees.Clear()
            Me._SubQueue.Clear()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Does not save the state to disk.
    ''' </summary>
    Public Function EnqueueEmployee(theEmployee As Employee) As Boolean
        If theEmployee Is Nothing Then
            Return False
        End If
        Try
            Me._RecentlyViewedEmployees.Push(theEmployee)
            Me.UpdateSubQueue()

            RaiseEvent StackUpdated(Me, New System.EventArgs())
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function DequeueEmployee() As Employee
        Try
            Return _RecentlyViewedEmployees.Pop()
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function GetSubQueueAsDictionary() As Dictionary(Of String, Employee)
        Dim qEnumerator As IEnumerator(Of Employee) = Me._SubQueue.GetEnumerator()
        Dim returnList As New Dictionary(Of String, Employee)
        While qEnumerator.MoveNext()
            returnList.Add(qEnumerator.Current.DI0SSNKey, qEnumerator.Current)
        End While
        Return returnList
    End Function

    ''' <summary>
    ''' If the name has been changed, then in the stack, change the value to the 
    ''' employee's new name.
    ''' 
    ''' Does not change what's in the sub-queue.
    ''' </summary>
    ''' <param name="theEmp">The employee to change.</param>
    Public Sub ChangeEmployeeName(theEmp As Employee)
        If Me._RecentlyViewedEmployees Is Nothing Then Return
        Dim eArray() As Employee = Me._RecentlyViewedEmployees.ToArray
        If eArray Is Nothing Then Return
        For i As Integer = 0 To eArray.Length - 1
            If eArray(i).DI0SSNKey = theEmp.DI0SSNKey Then
                With eArray(i)
                    .FirstName = theEmp.FirstName
                    .MiddleName = theEmp.MiddleName
                    .LastName = theEmp.LastName
                End With
                Exit For
            End If
        Next

        Array.Reverse(eArray)
        Me._RecentlyViewedEmployees = New Stack(Of Employee)(eArray)
    End Sub

    ''' <summary>
    ''' If the SSN has been changed, then change the value for the 
    ''' object with a matching SSN.
    ''' 
    ''' Does not change what's in the sub-queue.
    ''' </summary>
    ''' <param name="oldSSN">The old SSNNumber.</param>
    ''' <param name="newSSN">The new SSNNumber.</param>
    Public Sub ChangeEmployeeSSN(oldSSN As String, newSSN As String)
        If Me._RecentlyViewedEmployees Is Nothing Then Return
        Dim eArray() As Employee = Me._RecentlyViewedEmployees.ToArray
        If eArray Is Nothing Then Return
        For i As Integer = 0 To eArray.Length - 1
            If eArray(i).SSN = oldSSN Then
                eArray(i).SSN = newSSN
                Exit For
            End If
        Next

        Array.Reverse(eArray)
        Me._RecentlyViewedEmployees = New Stack(Of Employee)(eArray)
    End Sub

    Public Sub ChangeEmployee(newEmp As Employee)
        If Me._RecentlyViewedEmployees Is Nothing Then Return
        Dim eArray() As Employee = Me._RecentlyViewedEmployees.ToArray
        If eArray Is Nothing Then Return
        For i As Integer = 0 To eArray.Length - 1
            If eArray(i).DI0SSNKey = newEmp.DI0SSNKey Then
                eArray(i) = newEmp
                Exit For
            End If
        Next

        Array.Reverse(eArray)
        Me._RecentlyViewedEmployees = New Stack(Of Employee)(eArray)
    End Sub

    ''' <summary>
    ''' Removes the object from the main stack.
    ''' </summary>
    ''' <remarks>Assumption:  The object should only appear once.</remarks>
    Public Sub RemoveEmployee(newEmp As Employee)
        If Me._RecentlyViewedEmployees Is Nothing Then Return
        Dim eArray() As Employee = Me._RecentlyViewedEmployees.ToArray
        Dim newArray() As Employee = Nothing
        Dim newArrayPtr As Integer = 0
        If eArray Is Nothing Then Return
        For i As Integer = 0 To eArray.Length - 1
            If eArray(i).DI0SSNKey <> newEmp.DI0SSNKey Then
                ReDim Preserve newArray(newArrayPtr)
                newArray(newArrayPtr) = eArray(i)
                newArrayPtr += 1
            End If
        Next
        If newArray IsNot Nothing Then
            Array.Reverse(newArray)
            Me._RecentlyViewedEmployees = New Stack(Of Employee)(newArray)
        Else
            Me._RecentlyViewedEmployees = New Stack(Of Employee)
        End If

    End Sub

#End Region

#Region " Private Methods "
    Private Sub UpdateSubQueue()
        If _RecentlyViewedEmployees Is Nothing Then
            _RecentlyViewedEmployees = New Stack(Of Employee)
            If Me._SubQueue.Count > 0 Then
                Dim fromSQ(Me._SubQueue.Count - 1) As Employee
                Me._SubQueue.CopyTo(fromSQ, 0)
                For i As Integer = fromSQ.Length - 1 To 0 Step -1
                    _RecentlyViewedEmployees.Push(fromSQ(i))
                Next
            End If
            Return
        End If
        Me._SubQueue = New Queue(Of Employee)

        ' ignore previous values in the instance variable...
        ' recreate a new subQueue
        If _RecentlyViewedEmployees.Count < 0 Then Return
        Dim qEnumerator As IEnumerator(Of Employee) = _RecentlyViewedEmployees.GetEnumerator()
        Dim newQueue As New Dictionary(Of String, Employee)
        While qEnumerator.MoveNext()
            If Not newQueue.ContainsKey(qEnumerator.Current.DI0SSNKey) Then
                newQueue.Add(qEnumerator.Current.DI0SSNKey, qEnumerator.Current)
                If newQueue.Count >= _SubQueueSize Then
                    Exit While
                End If
            End If
        End While

        Dim tempArray(newQueue.Count - 1) As Employee
        Dim idx As Integer = 0

        For Each de As KeyValuePair(Of String, Employee) In newQueue
            _SubQueue.Enqueue(de.Value)
            tempArray(idx) = de.Value
            idx += 1
        Next

        RecentlyViewedEmployees.Clear()

        Try
            idx = newQueue.Count - 1

            Do While idx >= 0
                RecentlyViewedEmployees.Push(tempArray(idx))
                idx -= 1
            Loop
        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region " Public Data "

    Private Shared ReadOnly _SaveName As String = "RecentlyViewedEmployeesManager"
    Private Shared _BFormatter As New BinaryFormatter

#End Region


#Region " Public Properties "

    Public ReadOnly Property RecentlyViewedEmployees() As Stack(Of Employee)
        Get
            Return _RecentlyViewedEmployees
        End Get
    End Property

    Public ReadOnly Property SubQueue() As Queue(Of Employee)
        Get
            Return Me._SubQueue
        End Get
    End Property

    ''' <summary>Maximum queue size for the sub-queue</summary>
    Public Property SubQueueSize() As Integer
        Get
            Return (Me._SubQueueSize)
        End Get
        Set(ByVal Value As Integer)
            Me._SubQueueSize = Value
            UpdateSubQueue()
        End Set
    End Property

    Public Shared ReadOnly Property SerializationFolder As String
        Get
            Return (TELTANORPathDataQCCUser + "\Data\")
        End Get
    End Property

#End Region

#Region " Public Shared Methods "

    Public Shared Function Serialize(theRVEM As RecentlyViewedEmployeesManager) As Boolean
        Dim fullPath As String = Nothing
        Dim fs As FileStream = Nothing
        Try
            fullPath = SerializationFolder + _SaveName + ".rve"
            fs = File.Create(fullPath + ".tmp")
        Catch ex As Exception
            Return False
        End Try
        Try
            _BFormatter.Serialize(fs, theRVEM)
        Catch ex As Exception
            Return (False)
        Finally
            fs.Close()
        End Try
        Try
            If File.Exists(fullPath) Then File.Replace(fullPath + ".tmp", fullPath, Nothing) Else File.Move(fullPath + ".tmp", fullPath)
        Catch ex As Exception
            Return (False)
        End Try
        Try
            File.Encrypt(fullPath)
        Catch ex As Exception
        End Try
        Return (True)
    End Function

    Public Shared Function Deserialize() As RecentlyViewedEmployeesManager
        Dim fullPath As String = SerializationFolder + _SaveName + ".rve"
        Dim fs As FileStream = Nothing
        Dim retValue As RecentlyViewedEmployeesManager = Nothing
        If File.Exists(fullPath) Then
            Try
                fs = New FileStream(fullPath, FileMode.Open, FileAccess.Read, FileShare.Read)
            Catch ex As Exception
                Return New RecentlyViewedEmployeesManager
            End Try
            Try
                retValue = CType(_BFormatter.Deserialize(fs), RecentlyViewedEmployeesManager)
            Catch ex As Exception
                retValue = Nothing
            Finally
                fs.Close()
            End Try
        Else
            retValue = Nothing
        End If
        Return (retValue)
    End Function

#End Region

End Class
