' Decides how an employee's SSN and external reference appear on a display panel, using a security
' mask read from EntryPoint._SecuritySettings. GetSSN_ExtRef passes back the two-slot string array
' built by EnforceUserSecForDisplayPanel. That method also records caption text, tag and
' visibility for the SSN and Ext Ref labels in private fields. The read-only properties expose
' those fields, so a caller must call GetSSN_ExtRef first and read the properties afterwards. The
' "GUIEMPID" setting takes precedence, and the simpler "EMPMASK" setting is consulted only when
' GUIEMPID is blank after trimming.
Option Explicit On

Imports TELTANORSystem.TELTANORNetDatabases

Public Class SSNClass
    ''' <summary>
    ''' The lblSSNCaption properties describe the label for slot 0 of the returned array. That slot
    ''' can hold an external reference instead of an SSN (modes "#", "E" and "2"), so the caption
    ''' text changes with it.
    ''' </summary>
    Friend ReadOnly Property lblSSNCaptionVisible As Boolean
        Get
            Return _lblSSNCaptionVisible
        End Get
    End Property
    Friend ReadOnly Property lblSSNCaptionTag As String
        Get
            Return _lblSSNCaptionTag
        End Get
    End Property
    Friend ReadOnly Property lblSSNCaptionText As String
        Get
            Return _lblSSNCaptionText
        End Get
    End Property
    ''' <summary>
    ''' The lblExtRefCaption properties describe slot 1. Visibility becomes True only in modes "1"
    ''' and "2", which are also the only modes that set the text and tag. In any other mode those
    ''' two keep the values from an earlier call, or Nothing.
    ''' </summary>
    Friend ReadOnly Property lblExtRefCaptionVisible As Boolean
        Get
            Return _lblExtRefCaptionVisible
        End Get
    End Property
    Friend ReadOnly Property lblExtRefCaptionTag As String
        Get
            Return _lblExtRefCaptionTag
        End Get
    End Property
    Friend ReadOnly Property lblExtRefCaptionText As String
        Get
            Return _lblExtRefCaptionText
        End Get
    End Property

    ''' <summary>
    ''' SSNExtRef receives the array from EnforceUserSecForDisplayPanel, replacing the one allocated
    ''' here. Slot 1 is filled only in the two-value modes and is Nothing otherwise. If any step
    ''' throws, SSNExtRef becomes Nothing, so callers must check it before indexing.
    ''' </summary>
    Friend Sub GetSSN_ExtRef(ByVal e As Employee.EMP_DATA, ByRef SSNExtRef() As String)
        Dim SSNRET(1) As String
        SSNRET = EnforceUserSecForDisplayPanel(e)
        SSNExtRef = SSNRET
    End Sub

    ''' <summary>
    ''' These fields are written as a side effect of EnforceUserSecForDisplayPanel. Nothing resets
    ''' them at the start of a call.
    ''' </summary>
    Private _lblSSNCaptionVisible As Boolean
    Private _lblSSNCaptionTag As String
    Private _lblSSNCaptionText As String
    Private _lblExtRefCaptionVisible As Boolean
    Private _lblExtRefCaptionTag As String
    Private _lblExtRefCaptionText As String

    Private Function EnforceUserSecForDisplayPanel(ByVal e As Employee.EMP_DATA) As String()
        Dim GUIEMPID As String
        Dim SESMASK As String
        Dim SSNRET(1) As String
        ' This is the width for zero-padding the external reference. It stays 1 unless GUIEMPID
        ' has an 11th character that is numeric.
        Dim intExtRefLength As Integer = 1
        Try
            GUIEMPID = EntryPoint._SecuritySettings("GUIEMPID")
            ' GUIEMPID is used when it contains any non-space character; otherwise the EMPMASK
            ' path further down applies.
            If Not String.IsNullOrEmpty(Trim(GUIEMPID)) AndAlso Not String.IsNullOrEmpty(Trim(GUIEMPID)) Then
                ' The 11th character (index 10) sets the pad width. For example, "1@@@@@@@@@6"
                ' gives width 6, so an ExtRef of "42" later becomes "000042".
                If GUIEMPID.Length > 10 Then
                    If IsNumeric(GUIEMPID.Substring(10, 1)) = True Then
                        intExtRefLength = CInt(GUIEMPID.Substring(10, 1))
                    End If
                End If
                ' The first ten characters are one mode character followed by a nine-character SSN
                ' template. If all ten are spaces, which is possible when only a pad digit
                ' follows, the full SSN goes through FormatSSN and the method returns at once.
                Select Case Mid(GUIEMPID, 1, 10) 'SSN 
                    Case Space(10)
                        _lblExtRefCaptionVisible = False
                        _lblSSNCaptionText = "SSN :"
                        _lblSSNCaptionTag = "SSN :"
                        SSNRET(0) = FormatSSN(e.SSN)
                        Return SSNRET
                    Case Else
                        ' Otherwise the first character selects the mode. An unrecognised
                        ' character, including a leading space, falls to Case Else and shows nine
                        ' asterisks.
                        Select Case CStr(GUIEMPID.Chars(0)) 'ExtRef
                            Case "#"
                                _lblExtRefCaptionVisible = False
                                ' A missing or non-numeric ExtRef is rewritten to "0" on e itself,
                                ' so CInt below receives a numeric string. A zero ExtRef counts as
                                ' absent.
                                If e.ExtRef Is Nothing Then
                                    e.ExtRef = "0"
                                Else
                                    If IsNumeric(e.ExtRef) = False Then
                                        e.ExtRef = "0"
                                    End If
                                End If
                                If CInt(e.ExtRef) <> 0 Then
                                    _lblSSNCaptionText = "Ext Ref# :"
                                    _lblSSNCaptionTag = "Ext Ref# :"
                                    ' PadLeft never truncates, so an ExtRef longer than the width
                                    ' is returned unchanged: "12345" with width 3 stays "12345".
                                    SSNRET(0) = e.ExtRef.PadLeft(intExtRefLength, "0"c)
                                Else
                                    _lblSSNCaptionText = "SSN :"
                                    _lblSSNCaptionTag = "SSN :"
                                    SSNRET(0) = FormatSSN(New String("*", 9))
                                End If
                            Case "*"
                                _lblExtRefCaptionVisible = False
                                _lblSSNCaptionText = "SSN :"
                                _lblSSNCaptionTag = "SSN :"
                                SSNRET(0) = FormatSSN(New String("*", 9))
                            Case "%"
                                _lblExtRefCaptionVisible = False
                                _lblSSNCaptionText = "SSN :"
                                _lblSSNCaptionTag = "SSN :"
                                ' This shows characters 6 to 9 of e.SSN, which are the last four
                                ' when the SSN is stored as nine plain digits: "123456789" gives
                                ' "***-**-6789".
                                SSNRET(0) = "***-**-" & Mid(e.SSN, 6, 4)
                            Case "S" 'SSN
                                _lblExtRefCaptionVisible = False
                                _lblSSNCaptionText = "SSN :"
                                _lblSSNCaptionTag = "SSN :"
                                ' The template is characters 2 to 10 of GUIEMPID. Each "@" takes
                                ' the SSN character at the same position and any other character
                                ' is copied as is, so template "*****@@@@" with SSN "123456789"
                                ' builds "*****6789" before FormatSSN. Chars throws if the SSN is
                                ' shorter than an "@" position, which ends in the Catch.
                                Dim SSNRight As String = Mid(GUIEMPID, 2, 9)
                                Dim resultCollection As New System.Text.StringBuilder()
                                Dim index As Integer
                                With SSNRight
                                    For index = 1 To .Length
                                        ' if replacement character is found, replace it with result digit
                                        If Mid(SSNRight, index, 1) = "@" Then
                                            resultCollection.Append(e.SSN.Chars(index - 1))
                                        Else
                                            resultCollection.Append(SSNRight.Chars(index - 1))
                                        End If
                                    Next
                                End With
                                SSNRET(0) = FormatSSN(resultCollection.ToString)
                            ' "E" behaves like "#" when ExtRef is non-zero. When ExtRef is zero it
                            ' falls back to the template-built SSN rather than full masking.
                            Case "E"
                                _lblExtRefCaptionVisible = False
                                If e.ExtRef Is Nothing Then
                                    e.ExtRef = "0"
                                Else
                                    If IsNumeric(e.ExtRef) = False Then
                                        e.ExtRef = "0"
                                    End If
                                End If
                                If CInt(e.ExtRef) <> 0 Then
                                    _lblSSNCaptionText = "Ext Ref# :"
                                    _lblSSNCaptionTag = "Ext Ref# :"
                                    SSNRET(0) = e.ExtRef.PadLeft(intExtRefLength, "0"c)
                                Else
                                    _lblSSNCaptionText = "SSN :"
                                    _lblSSNCaptionTag = "SSN :"
                                    Dim SSNRight As String = Mid(GUIEMPID, 2, 9)
                                    Dim SSNHasLiterals As Boolean = SSNRight.Contains("@")
                                    Dim resultCollection As New System.Text.StringBuilder()
                                    Dim index As Integer
                                    With SSNRight
                                        For index = 1 To .Length
                                            ' if replacement character is found, replace it with result digit
                                            If Mid(SSNRight, index, 1) = "@" Then
                                                resultCollection.Append(e.SSN.Chars(index - 1))
                                            Else
                                                resultCollection.Append(SSNRight.Chars(index - 1))
                                            End If
                                        Next
                                    End With
                                    SSNRET(0) = FormatSSN(resultCollection.ToString)
                                    ' Spaces in FormatSSN's output are turned into "*" only when
                                    ' the template contained an "@". Mode "S" never applies this
                                    ' replacement.
                                    If SSNHasLiterals = True Then SSNRET(0) = SSNRET(0).Replace(Space(1), "*")
                                End If
                            ' "1" fills both slots: slot 0 gets the template-built SSN under the
                            ' SSN caption. Slot 1 gets the padded ExtRef, or the literal "no
                            ' extref", under the Ext Ref caption.
                            Case "1"
                                _lblExtRefCaptionVisible = True
                                _lblSSNCaptionText = "SSN :"
                                _lblSSNCaptionTag = "SSN :"
                                _lblExtRefCaptionText = "Ext Ref# :"
                                _lblExtRefCaptionTag = "Ext Ref# :"
                                Dim SSNRight As String = Mid(GUIEMPID, 2, 9)
                                Dim SSNHasLiterals As Boolean = SSNRight.Contains("@")
                                Dim resultCollection As New System.Text.StringBuilder()
                                Dim index As Integer
                                With SSNRight
                                    For index = 1 To .Length
                                        ' if replacement character is found, replace it with result digit
                                        If Mid(SSNRight, index, 1) = "@" Then
                                            resultCollection.Append(e.SSN.Chars(index - 1))
                                        Else
                                            resultCollection.Append(SSNRight.Chars(index - 1))
                                        End If
                                    Next
                                End With
                                SSNRET(0) = FormatSSN(resultCollection.ToString)
                                If SSNHasLiterals = True Then SSNRET(0) = SSNRET(0).Replace(Space(1), "*")
                                If e.ExtRef Is Nothing Then
                                    e.ExtRef = "0"
                                Else
                                    If IsNumeric(e.ExtRef) = False Then
                                        e.ExtRef = "0"
                                    End If
                                End If
                                If CInt(e.ExtRef) <> 0 Then
                                    SSNRET(1) = e.ExtRef.PadLeft(intExtRefLength, "0"c)
                                Else
                                    SSNRET(1) = "no extref"
                                End If
                            ' "2" reverses "1": slot 0 holds the padded ExtRef or "no extref" with
                            ' the "Ext Ref# :" caption. Slot 1 holds the template-built SSN with
                            ' the "SSN :" caption.
                            Case "2"
                                _lblExtRefCaptionVisible = True
                                _lblSSNCaptionText = "Ext Ref# :"
                                _lblSSNCaptionTag = "Ext Ref# :"
                                _lblExtRefCaptionText = "SSN :"
                                _lblExtRefCaptionTag = "SSN :"
                                If e.ExtRef Is Nothing Then
                                    e.ExtRef = "0"
                                Else
                                    If IsNumeric(e.ExtRef) = False Then
                                        e.ExtRef = "0"
                                    End If
                                End If

                                If CInt(e.ExtRef) <> 0 Then
                                    SSNRET(0) = e.ExtRef.PadLeft(intExtRefLength, "0"c)
                                Else
                                    SSNRET(0) = "no extref"
                                End If
                                Dim SSNRight As String = Mid(GUIEMPID, 2, 9)
                                Dim SSNHasLiterals As Boolean = SSNRight.Contains("@")
                                Dim resultCollection As New System.Text.StringBuilder()
                                Dim index As Integer
                                With SSNRight
                                    For index = 1 To .Length
                                        ' if replacement character is found, replace it with result digit
                                        If Mid(SSNRight, index, 1) = "@" Then
                                            resultCollection.Append(e.SSN.Chars(index - 1))
                                        Else
                                            resultCollection.Append(SSNRight.Chars(index - 1))
                                        End If
                                    Next
                                End With
                                SSNRET(1) = FormatSSN(resultCollection.ToString)
                                If SSNHasLiterals = True Then SSNRET(1) = SSNRET(1).Replace(Space(1), "*")
                            Case Else
                                _lblExtRefCaptionVisible = False
                                _lblSSNCaptionText = "SSN :"
                                _lblSSNCaptionTag = "SSN :"
                                SSNRET(0) = FormatSSN(New String("*", 9))

                        End Select
                End Select

            Else
                ' EMPMASK is compared as a whole string, not by its first character, so only
                ' exactly "#", "*" or "%" select those modes. Any other non-blank value masks
                ' fully.
                SESMASK = EntryPoint._SecuritySettings("EMPMASK")
                If String.IsNullOrEmpty(Trim(SESMASK)) = False Then
                    Select Case SESMASK
                        Case "#"
                            _lblExtRefCaptionVisible = False
                            If e.ExtRef Is Nothing Then
                                e.ExtRef = "0"
                            Else
                                If IsNumeric(e.ExtRef) = False Then
                                    e.ExtRef = "0"
                                End If
                            End If
                            If CInt(e.ExtRef) <> 0 Then
                                _lblSSNCaptionText = "Ext Ref# :"
                                _lblSSNCaptionTag = "Ext Ref# :"
                                ' Unlike the GUIEMPID "#" mode, the ExtRef is returned here
                                ' without zero padding.
                                SSNRET(0) = e.ExtRef
                            Else
                                _lblSSNCaptionText = "SSN :"
                                _lblSSNCaptionTag = "SSN :"
                                SSNRET(0) = FormatSSN(New String("*", 9))
                            End If
                        Case "*"
                            _lblExtRefCaptionVisible = False
                            _lblSSNCaptionText = "SSN :"
                            _lblSSNCaptionTag = "SSN :"
                            SSNRET(0) = FormatSSN(New String("*", 9))
                        Case "%"
                            _lblExtRefCaptionVisible = False
                            _lblSSNCaptionText = "SSN :"
                            _lblSSNCaptionTag = "SSN :"
                            SSNRET(0) = "***-**-" & Mid(e.SSN, 6, 4)
                        Case Else
                            _lblExtRefCaptionVisible = False
                            _lblSSNCaptionText = "SSN :"
                            _lblSSNCaptionTag = "SSN :"
                            SSNRET(0) = FormatSSN(New String("*", 9))
                    End Select
                Else
                    ' When neither setting is present, the full SSN is shown through FormatSSN.
                    _lblExtRefCaptionVisible = False
                    _lblSSNCaptionText = "SSN :"
                    _lblSSNCaptionTag = "SSN :"
                    SSNRET(0) = FormatSSN(e.SSN)
                End If
            End If
        Catch ex As Exception
            ' Any exception returns Nothing, for example a short SSN in a template loop or CInt
            ' overflowing on a very large numeric ExtRef. Caption fields written before the
            ' failure keep their new values.
            Return Nothing
        End Try
        Return SSNRET
    End Function
End Class
