' Tracks, per form, a set of required controls and their back colors at registration, so those
' controls can be tinted with a shared highlight color and later restored. Two shared dictionaries
' keyed by form hold parallel arrays: the controls, and the original colors at the same indexes.
' Registering subscribes to the form's FormClosed event, so closing a form restores its colors and
' drops both entries. HighlightRegisteredForms applies or removes the tint on every registered
' form and then raises PinkChanged.
Option Strict On
Imports System.Windows.Forms
Public NotInheritable Class RequiredFieldsHighlighter

#Region "Members"
    Private Shared _DataFormReqdFieldsMapDictionary As New Dictionary(Of Form, Control())
    Private Shared _OriginalBackColorsDictionary As New Dictionary(Of Form, Color())
#End Region

#Region "Life Cycle"
    Shared Sub RegisterForm(theForm As Form, ParamArray theControls() As Control)
        ' A form that is already registered is ignored here, so changing its control list requires
        ' UpdateRegisteredForm.
        If (theForm IsNot Nothing) AndAlso (theControls IsNot Nothing) AndAlso Not _DataFormReqdFieldsMapDictionary.ContainsKey(theForm) Then
            _DataFormReqdFieldsMapDictionary.Add(theForm, theControls)
            AddHandler theForm.FormClosed, AddressOf HandleMemberClosed
            Dim origColors As New List(Of Color)
            For Each F As Control In theControls
                ' Colors are captured now, so unhighlighting returns controls to their colors at
                ' registration time, not at highlight time.
                origColors.Add(F.BackColor)
            Next F
            _OriginalBackColorsDictionary.Add(theForm, origColors.ToArray)
        End If
    End Sub

    Shared Sub UnregisterForm(theForm As Form)
        If (theForm IsNot Nothing) AndAlso _DataFormReqdFieldsMapDictionary.ContainsKey(theForm) Then
            ' Colors are restored before the entries are removed, because afterwards the original
            ' colors are no longer available.
            UnHighlightRequiredFields(theForm)
            RemoveHandler theForm.FormClosed, AddressOf HandleMemberClosed
            _DataFormReqdFieldsMapDictionary.Remove(theForm)
            _OriginalBackColorsDictionary.Remove(theForm)
        End If
    End Sub
#End Region

#Region "Service"
    Shared Sub UpdateRegisteredForm(theForm As Form, ParamArray theControls() As Control)
        ' Restoring first means the re-registration below records the controls' normal colors
        ' rather than the highlight color.
        UnHighlightRequiredFields(theForm)
        UnregisterForm(theForm)
        RegisterForm(theForm, theControls)
    End Sub

    Shared Sub HighlightRegisteredForms(Highlight As Boolean)
        Try
            If _DataFormReqdFieldsMapDictionary Is Nothing Then Exit Sub
            Dim theDatum As KeyValuePair(Of Form, Control())
            Dim theForm As Form
            For Each theDatum In _DataFormReqdFieldsMapDictionary
                theForm = theDatum.Key
                If Highlight Then
                    HighlightRequiredFields(theForm)
                Else
                    UnHighlightRequiredFields(theForm)
                End If
            Next theDatum
            ' PinkChanged fires only after every form has been processed. Any exception thrown
            ' earlier in the loop skips the event.
            RaiseEvent PinkChanged(Highlight)
        Catch ex As Exception
            ' anything we do here is mute.
        End Try
    End Sub

    Shared Sub HighlightRequiredFields(theForm As Form)
        If (theForm IsNot Nothing) AndAlso _DataFormReqdFieldsMapDictionary.ContainsKey(theForm) Then
            Dim theControls As Control() = _DataFormReqdFieldsMapDictionary(theForm)
            Dim theOriginalColors As Color() = _OriginalBackColorsDictionary(theForm)
            For Each F As Control In theControls
                ' Each control has its own try block, so one failing control does not stop the
                ' rest from being tinted.
                Try
                    F.BackColor = _HighlightColor
                Catch ex As Exception
                    ' don't care.
                End Try
            Next
        End If
    End Sub

    Shared Sub UnHighlightRequiredFields(theForm As Form)
        If (theForm IsNot Nothing) AndAlso _DataFormReqdFieldsMapDictionary.ContainsKey(theForm) Then
            Dim theControls As Control() = _DataFormReqdFieldsMapDictionary(theForm)
            Dim theOriginalColors As Color() = _OriginalBackColorsDictionary(theForm)
            For Each F As Control In theControls
                Try
                    ' The color is looked up at the control's index in the parallel array. For
                    ' example, with controls {A, B} and colors {White, Window}, B gets Window.
                    F.BackColor = theOriginalColors(Array.IndexOf(theControls, F))
                Catch ex As Exception
                    ' don't care.
                End Try
            Next
        End If
    End Sub

#End Region

#Region "Events"
    ''' <summary>
    ''' Changing this value affects only later highlighting, not controls that are already tinted.
    ''' </summary>
    Private Shared _HighlightColor As Color = Color.LightPink

    Public Shared Sub SetHighLightColor(theColor As Color)
        _HighlightColor = theColor
    End Sub

    Public Delegate Sub PinkChangedEventHandler(PinkOn As Boolean)
    Public Shared Event PinkChanged As PinkChangedEventHandler

    ''' <summary>
    ''' The sender is the closing form itself, so its colors are restored and its entries are
    ''' removed.
    ''' </summary>
    Private Shared Sub HandleMemberClosed(sender As Object, e As FormClosedEventArgs)
        UnregisterForm(CType(sender, Form))
    End Sub
#End Region

End Class
