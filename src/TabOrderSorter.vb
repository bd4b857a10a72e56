''' <summary>
''' Assigns consecutive TabIndex values to controls based on where they sit. Each SetTabOrder
''' overload gathers controls, copies them into a typed list and sorts it with a new TabOrderSorter
''' that takes this instance's ComparisonMethod. It then numbers the sorted controls from zero.
''' Compare orders them by Location, either row by row or column by column.
''' </summary>
Public Class TabOrderSorter
    Implements System.Collections.Generic.IComparer(Of Control)

    Public Enum ComparisonType
        LeftRight = 1
        TopDown = 2
    End Enum

    ''' <summary>
    ''' Defaults to row-first ordering.
    ''' </summary>
    Private _ComparisonMethod As ComparisonType = ComparisonType.LeftRight

    Public Sub SetTabOrder(ByRef fForm As Form)
        Dim oFControls As ArrayList = getAllControlsOnForm(fForm)
        Dim oFControlsList As New List(Of Control)
        Dim oFControlsSorter As New TabOrderSorter
        Dim CurrentTabIndex As Integer = 0

        ' The sort uses the copied setting, so changing ComparisonMethod on this instance before
        ' calling SetTabOrder controls the order.
        oFControlsSorter.ComparisonMethod = Me.ComparisonMethod

        For a = 0 To oFControls.Count - 1
            oFControlsList.Add(CType(oFControls.Item(a), Control))
        Next

        If oFControlsList.Count > 0 Then
            oFControlsList.Sort(oFControlsSorter)

            For a = 0 To oFControlsList.Count - 1
                ' Numbers run across all collected controls, whatever their parent, so nested
                ' controls get indices continuing from those of their containers.
                oFControlsList(a).TabIndex = CurrentTabIndex
                CurrentTabIndex += 1
            Next
        End If
    End Sub

    Public Sub SetTabOrder(ByRef IControl As Control)
        ' Passing True clears the accumulated list so results from an earlier call do not leak in.
        Dim oFControls As ArrayList = getAllControlsOnContainer(IControl, True)
        Dim oFControlsList As New List(Of Control)
        Dim oFControlsSorter As New TabOrderSorter
        Dim CurrentTabIndex As Integer = 0

        oFControlsSorter.ComparisonMethod = Me.ComparisonMethod

        For a = 0 To oFControls.Count - 1
            oFControlsList.Add(CType(oFControls.Item(a), Control))
        Next

        If oFControlsList.Count > 0 Then
            oFControlsList.Sort(oFControlsSorter)

            For a = 0 To oFControlsList.Count - 1
                oFControlsList(a).TabIndex = CurrentTabIndex
                CurrentTabIndex += 1
            Next
        End If
    End Sub

    Private Function getAllControlsOnContainer(ByVal container As System.Windows.Forms.Control, ByVal reset As Boolean) As ArrayList
        ' The static list persists between calls on this instance, which lets the recursive calls
        ' append into one shared result.
        Static fControls As New ArrayList()
        If reset = True Then
            fControls = New ArrayList()
        End If

        For Each ctrl As Control In container.Controls
            If ctrl.Controls.Count = 0 Then
                fControls.Add(ctrl)
            Else
                fControls.Add(ctrl)
                ' False keeps the shared list, so descendants follow their parent, depth first.
                getAllControlsOnContainer(ctrl, False)

            End If
        Next
        Return fControls
    End Function

    Public Function Compare(ByVal x As System.Windows.Forms.Control, ByVal y As System.Windows.Forms.Control) As Integer Implements System.Collections.Generic.IComparer(Of System.Windows.Forms.Control).Compare
        Select Case ComparisonMethod
            ' Row first: (200,20) sorts before (10,50) because 20 is less than 50.
            Case ComparisonType.LeftRight
                If x.Location.Y > y.Location.Y Then
                    Return 1
                ElseIf x.Location.Y < y.Location.Y Then
                    Return -1
                ElseIf x.Location.X > y.Location.X Then
                    Return 1
                ElseIf x.Location.X < y.Location.X Then
                    Return -1
                End If
            ' Column first: (10,50) sorts before (200,20) because 10 is less than 200.
            Case ComparisonType.TopDown
                If x.Location.X > y.Location.X Then
                    Return 1
                ElseIf x.Location.X < y.Location.X Then
                    Return -1
                ElseIf x.Location.Y > y.Location.Y Then
                    Return 1
                ElseIf x.Location.Y < y.Location.Y Then
                    Return -1
                End If
        End Select
        ' Controls at the same Location compare equal, and List.Sort is not stable, so their
        ' relative order may vary.
        Return 0
    End Function

    Public Property ComparisonMethod() As ComparisonType
        Get
            Return Me._ComparisonMethod
        End Get
        Set(ByVal value As ComparisonType)
            Me._ComparisonMethod = value
        End Set
    End Property

End Class
