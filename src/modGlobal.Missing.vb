Imports TELTANORSystem.GUI.Controls

' modGlobal members that the program's files call and the first commit lacks.
Partial Module modGlobal

    ''' <summary>
    ''' Salary placement: Standard ("1") or Enhanced ("2") in the salary schedule request.
    ''' </summary>
    Friend Enum PlacementMode
        Standard
        Enhanced
    End Enum
    ''' <summary>
    ''' Employee hatch palette: Windows colours or the arbitrary 16-colour set.
    ''' </summary>
    Friend Enum ColorMode
        WindowsColors
        ArbitraryColors
    End Enum
    ''' <summary>
    ''' Search spec kinds: a primary search sends only the key fields, an advanced one the filters too.
    ''' </summary>
    Friend Enum enumSearchType
        SEARCH_TYPE_PRIMARY
        SEARCH_TYPE_ADVANCED
    End Enum

    ' When set, status messages of the search screens are also appended to the STATUS log file.
    Friend STATUSLogging As Boolean = False

    Friend Sub AppendToSTATUSLog(ByVal message As String, ByVal source As String)
        Try
            IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetTempPath(), "FenvaZo.STATUS.log"),
                                  Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & source & ": " & message & Environment.NewLine)
        Catch ex As Exception
        End Try
    End Sub

    ' The tag of the combo's selected item (the operator index of the search's operator combos); 0 when nothing is selected.
    Friend Function GetSelectedListItemTag(ByVal theCombo As TELTANORComboBox) As Object
        If theCombo Is Nothing OrElse theCombo.SelectedIndex < 0 Then Return 0
        Return theCombo.ListItemTag(theCombo.SelectedIndex)
    End Function

    ' A numeric code with the given decimals, zero-filled on the left to the width ("1" -> "01"); other text is returned as it is.
    Friend Function GetFormattedNumericValue(ByVal value As String, ByVal decimals As Integer, ByVal width As Integer) As String
        Dim d As Decimal
        If Not Decimal.TryParse(Trim(value), d) Then Return value
        Return d.ToString(If(decimals > 0, "0." & New String("0"c, decimals), "0")).PadLeft(width, "0"c)
    End Function

    ''' <summary>
    ''' A two-digit year as four digits through the calendar's two-digit year window ("26" gives
    ''' "2026"); a four-digit year is returned as given.
    ''' </summary>
    Friend Function getFullYear(ByVal year As String) As String
        Dim y As String = Trim(year)
        If y.Length <= 2 AndAlso IsNumeric(y) Then
            Return System.Globalization.CultureInfo.CurrentCulture.Calendar.ToFourDigitYear(CInt(y)).ToString
        End If
        Return y
    End Function

    ''' <summary>
    ''' Every control on the form, at any depth, parents before their children.
    ''' </summary>
    Friend Function getAllControlsOnForm(ByVal theForm As Control) As ArrayList
        Dim theList As New ArrayList
        If theForm Is Nothing Then Return theList
        For Each c As Control In theForm.Controls
            theList.Add(c)
            theList.AddRange(getAllControlsOnForm(c))
        Next
        Return theList
    End Function

    ''' <summary>
    ''' Cuts the blocks of a reply into records of reclen characters (the server sends them back to
    ''' back). Empty blocks are skipped; Nothing when none is left.
    ''' </summary>
    Friend Function SplitRecords(ByVal A() As String, ByVal reclen As Integer) As String()
        If A Is Nothing OrElse reclen <= 0 Then Return Nothing
        Dim theRecords As New List(Of String)
        For Each block As String In A
            If String.IsNullOrEmpty(block) Then Continue For
            For position As Integer = 1 To block.Length Step reclen
                theRecords.Add(Mid(block, position, reclen))
            Next
        Next
        If theRecords.Count = 0 Then Return Nothing
        Return theRecords.ToArray
    End Function

    ''' <summary>
    ''' An SSN as the nine digits the server keys on ("12345678" gives "012345678").
    ''' </summary>
    Friend Function PadSSN(ByVal ssn As String) As String
        Return Trim(ssn).Replace("-", "").PadLeft(9, "0"c)
    End Function

    ''' <summary>
    ''' The EID definitions (USERSEC EIDDEFnn), read through their shared members.
    ''' </summary>
    Friend ReadOnly Property EIDEFXX() As UserSecurityManager.USERSEC_EIDEFXX
        Get
            Return New UserSecurityManager.USERSEC_EIDEFXX
        End Get
    End Property

    ''' <summary>
    ''' The user's access spec for one EID (USERSEC EIDCTL); Nothing when the ID has none.
    ''' </summary>
    Friend Function EIDCTL(ByVal id As String) As UserSecurityManager.USERSEC_EIDACCESS_SPEC
        Return UserSecurityManager.USERSEC_EIDCTL.Item(id)
    End Function

    ''' <summary>
    ''' The district and reporting year shown in the middle of a screen's caption.
    ''' </summary>
    Friend Function GetDistrictString() As String
        Dim theDistricts As New DistrictRecords
        Return "District " & theDistricts(EntryPoint._mainForm.SelectedDistrict) & "  Year " & _GlobalYear
    End Function

    ' Binds a combo box to the states of the state table (Value = code, Description = "code - Name"),
    ' a blank row first when AddBlank, as the screens' cboState.SelectedValue = code expects.
    Public Sub LoadStatesInComboDatatable(ByVal cbo As ComboBox, ByVal AddBlank As Boolean)
        LoadCountryStateCombo(cbo, AddBlank, "ST")
    End Sub

    ' Binds a combo box to the countries of the state table (Kind "CO") and "OC" (other country: the name is
    ' typed in the country name box), a blank row first when AddBlank, as cboCountry.SelectedValue = FACountryCode expects.
    Public Sub LoadCountriesInComboDatatable(ByVal cbo As ComboBox, ByVal AddBlank As Boolean)
        LoadCountryStateCombo(cbo, AddBlank, "CO")
    End Sub

    Private Sub LoadCountryStateCombo(ByVal cbo As ComboBox, ByVal AddBlank As Boolean, ByVal kind As String)
        If _CountryStateDictionary.Count = 0 Then FillCountryStatesDictionary()
        Dim dt As New DataTable(If(kind = "CO", "Countries", "States"))
        dt.Columns.Add("Value", GetType(String))
        dt.Columns.Add("Description", GetType(String))
        If AddBlank Then dt.Rows.Add("", "")
        For Each cs In _CountryStateDictionary.Values.Cast(Of Databases.PERPAY.M_COUNTRY_STATE)().Where(Function(c) c.Kind = kind).OrderBy(Function(c) c.Code)
            dt.Rows.Add(cs.Code, cs.Code & " - " & NameCaps(cs.Name))
        Next
        If kind = "CO" Then dt.Rows.Add("OC", "OC - Other Country")
        cbo.DataSource = dt
        cbo.DisplayMember = "Description"
        cbo.ValueMember = "Value"
    End Sub

End Module
