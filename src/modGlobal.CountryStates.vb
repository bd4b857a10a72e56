' Builds an in-memory table of country and state records keyed by two-letter code, looks up a
' code's full name and abbreviation in it, and title-cases free text. FillCountryStatesDictionary
' empties the module-level _CountryStateDictionary and refills it from literal values, so the
' table is the same after every call. GetStateTitle reads that shared dictionary and fills it on
' demand when it is empty, so callers need not call the fill routine first. NameCaps is
' independent of the table and works on any string.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports TELTANORSystem
Imports TELTANORSystem.Databases
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.DBIO
Imports TELTANORSystem.TELTANORNetBase.WinIO
Imports TELTANORSystem.TELTANORNetBase.WinSHL
Imports System.Data.Sql
Imports TELTANORSystem.Databases.FLR_CORP

Partial Module modGlobal


#Region "Closer Look At Filings: Variable And Methods"

    ''' <summary>
    ''' Clears the shared dictionary and then adds each record under its Code. Because it clears
    ''' first, calling it again rebuilds the same table instead of failing. Dictionary.Add throws
    ''' ArgumentException on a key that is already present, so any record added here must use a Code
    ''' that is not in the list yet.
    ''' </summary>
    Public Sub FillCountryStatesDictionary()
        _CountryStateDictionary.Clear()

        ' Every record sets the same seven fields: three audit fields, then Code, Kind, Name and
        ' NameAbbr. GetStateTitle reads only Code, Name and NameAbbr.
        Dim cs As Databases.PERPAY.M_COUNTRY_STATE = New Databases.PERPAY.M_COUNTRY_STATE()

        ' The audit values are literal data carried on the record as-is; nothing in this module
        ' reads them or derives anything from them.
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        ' Code is both the dictionary key and the value GetStateTitle compares against. Name is
        ' what GetStateTitle returns, and NameAbbr is what it hands back through its ByRef
        ' parameter.
        cs.Code = "AK"
        cs.Kind = "ST"
        cs.Name = "ALASKA"
        cs.NameAbbr = "ALASKA"

        ' The key is taken from cs.Code, so in every entry the key equals the record's own Code.
        ' GetStateTitle's scan depends on that.
        _CountryStateDictionary.Add(cs.Code, cs)

        ' A new instance is needed before each record because the dictionary holds a reference to
        ' the object, not a copy of its fields. If cs were reused, setting these fields would
        ' overwrite the "AK" entry, and Add would then throw on a duplicate key or leave two keys
        ' pointing at one object.
        cs = New Databases.PERPAY.M_COUNTRY_STATE
        ' This record's audit values differ from the ones most other records share; lookups don't
        ' read them, so they have no effect on results.
        cs.AuditDate = #3/6/2009#
        cs.AuditId = "BTC2"
        cs.AuditTime = 10535999

        cs.Code = "AL"
        cs.Kind = "ST"
        cs.Name = "ALABAMA"
        cs.NameAbbr = "ALABAMA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        ' Name and NameAbbr are both the code itself, so GetStateTitle("AP") returns "AP" rather
        ' than a longer title.
        cs.Code = "AP"
        cs.Kind = "ST"
        cs.Name = "AP"
        cs.NameAbbr = "AP"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "AR"
        cs.Kind = "ST"
        cs.Name = "ARKANSAS"
        cs.NameAbbr = "ARKANSAS"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0


        ' Name and NameAbbr differ in form: a lookup of "AS" returns "AMERICAN SAMOA" and sets the
        ' abbreviation to "SAMOA".
        cs.Code = "AS"
        cs.Kind = "ST"
        cs.Name = "AMERICAN SAMOA"
        cs.NameAbbr = "SAMOA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "AZ"
        cs.Kind = "ST"
        cs.Name = "ARIZONA"
        cs.NameAbbr = "AZ"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #7/20/2001#
        cs.AuditId = "NSSB"
        cs.AuditTime = 11035500

        cs.Code = "CA"
        cs.Kind = "ST"
        cs.Name = "CALIFORNIA"
        cs.NameAbbr = "CA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "CO"
        cs.Kind = "ST"
        cs.Name = "COLORADO"
        cs.NameAbbr = "COLORADO"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        ' Example of a shortened abbreviation: GetStateTitle("CT") returns "CONNECTICUT" and
        ' passes back "CONN". Other entries use the postal code, the full name or a clipped phrase
        ' as NameAbbr. Every NameAbbr in this list is eight characters or fewer.
        cs.Code = "CT"
        cs.Kind = "ST"
        cs.Name = "CONNECTICUT"
        cs.NameAbbr = "CONN"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "DC"
        cs.Kind = "ST"
        cs.Name = "DISTRICT OF COLUMBIA"
        cs.NameAbbr = "DC"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "DE"
        cs.Kind = "ST"
        cs.Name = "DELAWARE"
        cs.NameAbbr = "DELAWARE"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "FL"
        cs.Kind = "ST"
        cs.Name = "FLORIDA"
        cs.NameAbbr = "FLORIDA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "GA"
        cs.Kind = "ST"
        cs.Name = "GEORGIA"
        cs.NameAbbr = "GEORGIA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "GU"
        cs.Kind = "ST"
        cs.Name = "GUAM"
        cs.NameAbbr = "GUAM"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "HI"
        cs.Kind = "ST"
        cs.Name = "HAWAII"
        cs.NameAbbr = "HI"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "IA"
        cs.Kind = "ST"
        cs.Name = "IOWA"
        cs.NameAbbr = "IA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "ID"
        cs.Kind = "ST"
        cs.Name = "IDAHO"
        cs.NameAbbr = "IDAHO"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "IL"
        cs.Kind = "ST"
        cs.Name = "ILLINOIS"
        cs.NameAbbr = "ILLINOIS"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "IN"
        cs.Kind = "ST"
        cs.Name = "INDIANA"
        cs.NameAbbr = "INDIANA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "KS"
        cs.Kind = "ST"
        cs.Name = "KANSAS"
        cs.NameAbbr = "KANSAS"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "KY"
        cs.Kind = "ST"
        cs.Name = "KENTUCKY"
        cs.NameAbbr = "KENTUCKY"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "LA"
        cs.Kind = "ST"
        cs.Name = "LOUISIANA"
        cs.NameAbbr = "LOUISANA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "MA"
        cs.Kind = "ST"
        cs.Name = "MASSACHUSETTS"
        cs.NameAbbr = "MASS"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "MD"
        cs.Kind = "ST"
        cs.Name = "MARYLAND"
        cs.NameAbbr = "MARYLAND"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "ME"
        cs.Kind = "ST"
        cs.Name = "MAINE"
        cs.NameAbbr = "MAINE"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        ' "MF" is a catch-all entry in name only. GetStateTitle does no wildcard matching, so it
        ' is returned only for the exact code "MF". The separate "XX" entry behaves the same way.
        cs.Code = "MF"
        cs.Kind = "ST"
        cs.Name = "ANY STATE/COUNTRY"
        cs.NameAbbr = "ANY/STAT"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "MI"
        cs.Kind = "ST"
        cs.Name = "MICHIGAN"
        cs.NameAbbr = "MICH"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "MN"
        cs.Kind = "ST"
        cs.Name = "MINNESOTA"
        cs.NameAbbr = "MINN"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "MO"
        cs.Kind = "ST"
        cs.Name = "MISSOURI"
        cs.NameAbbr = "MISSOURI"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "MS"
        cs.Kind = "ST"
        cs.Name = "MISSISSIPPI"
        cs.NameAbbr = "MISS"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "MT"
        cs.Kind = "ST"
        cs.Name = "MONTANA"
        cs.NameAbbr = "MONTANA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "NC"
        cs.Kind = "ST"
        cs.Name = "NORTH CAROLINA"
        cs.NameAbbr = "NO CAROL"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "ND"
        cs.Kind = "ST"
        cs.Name = "NORTH DAKOTA"
        cs.NameAbbr = "N DAKOTA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "NE"
        cs.Kind = "ST"
        cs.Name = "NEBRASKA"
        cs.NameAbbr = "NEBRASKA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "NH"
        cs.Kind = "ST"
        cs.Name = "NEW HAMPSHIRE"
        cs.NameAbbr = "N HAMPSH"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "NJ"
        cs.Kind = "ST"
        cs.Name = "NEW JERSEY"
        cs.NameAbbr = "N JERSEY"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "NM"
        cs.Kind = "ST"
        cs.Name = "NEW MEXICO"
        cs.NameAbbr = "NM"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "NV"
        cs.Kind = "ST"
        cs.Name = "NEVADA"
        cs.NameAbbr = "NV"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "NY"
        cs.Kind = "ST"
        cs.Name = "NEW YORK"
        cs.NameAbbr = "NEW YORK"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "OH"
        cs.Kind = "ST"
        cs.Name = "OHIO"
        cs.NameAbbr = "OHIO"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "OK"
        cs.Kind = "ST"
        cs.Name = "OKLAHOMA"
        cs.NameAbbr = "OKLA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "OR"
        cs.Kind = "ST"
        cs.Name = "OREGON"
        cs.NameAbbr = "OR"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "PA"
        cs.Kind = "ST"
        cs.Name = "PENNSYLVANNIA"
        cs.NameAbbr = "PENN"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "PR"
        cs.Kind = "ST"
        cs.Name = "PUERTO RICO"
        cs.NameAbbr = "P RICO"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "RI"
        cs.Kind = "ST"
        cs.Name = "RHODE ISLAND"
        cs.NameAbbr = "RHODE IS"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "SC"
        cs.Kind = "ST"
        cs.Name = "SOUTH CAROLINA"
        cs.NameAbbr = "SO CAROL"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "SD"
        cs.Kind = "ST"
        cs.Name = "SOUTH DAKOTA"
        cs.NameAbbr = "S DAKOTA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #10/29/2010#
        cs.AuditId = "BTC2"
        cs.AuditTime = 13483131

        ' This record resolves like any other. Unlike the rest, its Name is in mixed case, and
        ' GetStateTitle returns it exactly as written here.
        cs.Code = "TL"
        cs.Kind = "ST"
        cs.Name = "Triceretops Land"
        cs.NameAbbr = "TL"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "TN"
        cs.Kind = "ST"
        cs.Name = "TENNESSEE"
        cs.NameAbbr = "TENN"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "TT"
        cs.Kind = "ST"
        cs.Name = "FED STATES OF MICRONESIA"
        cs.NameAbbr = "MICRONES"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "TX"
        cs.Kind = "ST"
        cs.Name = "TEXAS"
        cs.NameAbbr = "TX"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        ' This is the only record with Kind "CO"; all the others use "ST". GetStateTitle ignores
        ' Kind, so "US" resolves exactly like a state code.
        cs.Code = "US"
        cs.Kind = "CO"
        cs.Name = "UNITED STATES OF AMERICA"
        cs.NameAbbr = "USA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "UT"
        cs.Kind = "ST"
        cs.Name = "UTAH"
        cs.NameAbbr = "UT"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "VA"
        cs.Kind = "ST"
        cs.Name = "VIRGINIA"
        cs.NameAbbr = "VIRGINIA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "VI"
        cs.Kind = "ST"
        cs.Name = "VIRGIN ISLANDS"
        cs.NameAbbr = "VIRGIN I"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "VT"
        cs.Kind = "ST"
        cs.Name = "VERMONT"
        cs.NameAbbr = "VERMONT"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "WA"
        cs.Kind = "ST"
        cs.Name = "WASHINGTON"
        cs.NameAbbr = "WA"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "WI"
        cs.Kind = "ST"
        cs.Name = "WISCONSIN"
        cs.NameAbbr = "WIS"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "WV"
        cs.Kind = "ST"
        cs.Name = "WEST VIRGINIA"
        cs.NameAbbr = "W VIRGIN"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        cs.Code = "WY"
        cs.Kind = "ST"
        cs.Name = "WYOMING"
        cs.NameAbbr = "WYOMING"

        _CountryStateDictionary.Add(cs.Code, cs)

        cs = New Databases.PERPAY.M_COUNTRY_STATE
        cs.AuditDate = #2/9/1998#
        cs.AuditId = "HCNV"
        cs.AuditTime = 0

        ' The Add calls run in ascending code order, but lookups don't depend on that order. Keys
        ' are unique, so the scan in GetStateTitle can match at most one record.
        cs.Code = "XX"
        cs.Kind = "ST"
        cs.Name = "ANY-STATE/COUNTRY"
        cs.NameAbbr = "ANYST/CO"

        _CountryStateDictionary.Add(cs.Code, cs)

    End Sub


    ''' <summary>
    ''' Returns a state title based 2 letter key.
    ''' </summary>
    ''' <returns>State long title</returns>
    Public Function GetStateTitle(ByVal State2LetterCode As String, Optional ByRef NameAbbrOut As String = "") As String

        ' Fills the table the first time it is found empty, so the first lookup pays for building
        ' it and later lookups reuse it.
        If _CountryStateDictionary Is Nothing OrElse _CountryStateDictionary.Count = 0 Then FillCountryStatesDictionary()

        ' Walks every value instead of indexing by key. Because each key equals its record's Code,
        ' the result matches a direct key lookup, but the cost grows with the number of entries.
        For Each kvp As KeyValuePair(Of String, IMasterfileRetriever) In _CountryStateDictionary
            ' Values are held as IMasterfileRetriever and cast back to the record type to reach
            ' Code, Name and NameAbbr. FillCountryStatesDictionary adds only this type.
            Dim cs As Databases.PERPAY.M_COUNTRY_STATE = CType(kvp.Value, Databases.PERPAY.M_COUNTRY_STATE)
            ' The input is neither trimmed nor upper-cased. "CT" matches, but " CT" matches
            ' nothing and falls through to the empty result.
            If cs.Code = State2LetterCode Then
                ' NameAbbrOut is written only on a match. On a miss, the caller's variable keeps
                ' whatever it held before the call.
                NameAbbrOut = cs.NameAbbr
                Return cs.Name
            End If
        Next

        ' An unknown code returns "". A Nothing input also ends here: VB compares Nothing equal to
        ' "", and no record has an empty Code.
        Return ""
    End Function


#End Region

#Region "TELTANOR Library - "

    ''' <summary>
    ''' Title-cases a string word by word: trims the ends, lower-cases everything, then upper-cases
    ''' the first character of each space-separated word. Blank or all-space input comes back as "".
    ''' </summary>
    Public Function NameCaps(ByVal value As String) As String
        Dim words() As String

        ' Splitting on a single space keeps empty elements wherever spaces repeat inside the text.
        ' Those empty elements pass through the loop unchanged because Mid returns "" for them.
        words = Split(LCase(Trim(value)), " ")
        For i = 0 To words.Length - 1
            ' Traced example: "  NEW   york " trims to "NEW   york", lower-cases to "new   york",
            ' and splits into "new", "", "", "york". The words become "New" and "York", and the
            ' empty elements stay "". Only letters right after a space are capitalised, so
            ' "o'neil-smith" becomes "O'neil-smith".
            words(i) = Mid(words(i), 1, 1).ToUpper & Mid(words(i), 2).ToLower
        Next
        ' Joining with a single space puts the empty elements back between words, so inner runs of
        ' spaces keep their length. The traced example comes back as "New   York".
        Return Join(words, " ")
    End Function

#End Region

End Module
