#Region " Imports "

Imports TELTANORSystem.TELTANORNetBase.CoreRoutines

Imports System.Text

#End Region

Namespace EANewManager

#Region " PAY_PAYMENT_RECORDS_REQUEST_BUFFER Class "

    ''' <summary>
    ''' Builds the fixed-width 50-character request for pay payment records.
    ''' </summary>
    Public Class PAY_PAYMENT_RECORDS_REQUEST_BUFFER

        ''' <summary>
        ''' Stores three caller-supplied values and, on ToString, lays them out by position into one
        ''' fixed-width request string, so field order and widths define the request format.
        ''' </summary>
        Private Shared ReadOnly BUFFERSIZE As Integer = 50

#Region " BEGIN Data Members "

        Private _theDISSN As String
        Private _theFY As String
        Private _theExcludeLumpRate As String
        Private _theRFU As String

#End Region

#Region " BEGIN ToString "

        ''' <summary>
        ''' The constructor only stores the values; no padding or length check happens until
        ''' ToString runs.
        ''' </summary>
        Public Sub New(ByVal theDISSN As String, ByVal theFY As String, ByVal theExcludeLumpRate As String)
            _theDISSN = theDISSN
            _theFY = theFY
            _theExcludeLumpRate = theExcludeLumpRate
        End Sub

        Public Overrides Function ToString() As String

            ' Field widths 12 + 2 + 1, plus 35 spaces, give the 50 characters of BUFFERSIZE.
            Dim sb As StringBuilder = New StringBuilder(BUFFERSIZE)
            ' Order matters here: the DISSN occupies the first 12 characters, then FY, then the
            ' exclude flag, so reordering these appends shifts every later field.
            sb.Append(GetFixedLengthString(_theDISSN, 12, " "c, True))
            sb.Append(GetFixedLengthString(_theFY, 2, " "c, False))

            sb.Append(GetFixedLengthString(_theExcludeLumpRate, 1, " "c, False))

            ' If each helper call returns exactly its requested width, these spaces fill positions
            ' 16 to 50.
            sb.Append(Space(35))

            Return sb.ToString()

        End Function

#End Region

    End Class

#End Region

End Namespace
