Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

''' <summary>
''' Put any useful object for this entire assembly in this namespace.
''' </summary>
<Serializable()>
Public Class Person
#Region " Private Data "

    ''' <summary>Holds employee titles (Dr, Mr, Ms, etc) </summary> 
    <NonSerialized()>
    Private _title As String

    ''' <summary>Holds employee's first name </summary> 
    Private _firstName As String

    ''' <summary>Holds employee's middle name </summary> 
    Private _middleName As String

    ''' <summary>Holds employee's middle initial </summary> 
    <NonSerialized()>
    Private _middleInitial As String

    ''' <summary>Holds employee's last name </summary> 
    Private _lastName As String

    ''' <summary>Holds employee's gender </summary> 
    <NonSerialized()>
    Private _gender As GENDERINFO

    ''' <summary>Holds contact information for employee's personal mail </summary>
    <NonSerialized()>
    Private _mailAddress As CONTACTINFO

    ''' <summary>Holds contact information for employee's residential address </summary>
    <NonSerialized()>
    Private _residentialAddress As CONTACTINFO

    ''' <summary>Holds contact information for employee's home</summary>
    <NonSerialized()>
    Private _homePhone As PHONEINFO

    ''' <summary>Holds contact information for employee's work </summary>
    <NonSerialized()>
    Private _workPhone As PHONEINFO

    ''' <summary>Holds employee's social security number</summary>
    Private _SSN As String

    ''' <summary>Holds employee's date of birth </summary> 
    <NonSerialized()>
    Private _DOB As Date

#End Region

#Region " Public Properties "
    ''' <summary>Employee's title</summary>
    Protected Friend Property Title() As String
        Get
            Return (_title)
        End Get
        Set(ByVal Value As String)
            _title = Value
        End Set
    End Property

    ''' <summary>Employee's home phone number</summary>
    Public Property HomePhone() As PHONEINFO
        Get
            Return (_homePhone)
        End Get
        Set(ByVal Value As PHONEINFO)
            _homePhone = Value
        End Set
    End Property

    ''' <summary>Employee's residential address</summary>
    Protected Friend Property ResidentialAddress() As CONTACTINFO
        Get
            Return (_residentialAddress)
        End Get
        Set(ByVal Value As CONTACTINFO)
            _residentialAddress = Value
        End Set
    End Property

    ''' <summary>Employee's mailing address</summary>
    Protected Friend Property MailAddress() As CONTACTINFO
        Get
            Return (_mailAddress)
        End Get
        Set(ByVal Value As CONTACTINFO)
            _mailAddress = Value
        End Set
    End Property

    ''' <summary>Employee's first name</summary>
    Protected Friend Property FirstName() As String
        Get
            Return (_firstName)
        End Get
        Set(ByVal Value As String)
            _firstName = Value
        End Set
    End Property

    ''' <summary>Employee's Middle Name</summary>
    Protected Friend Property MiddleName() As String
        Get
            Return (_middleName)
        End Get
        Set(ByVal Value As String)
            _middleName = Trim(Value)
            If Not String.IsNullOrEmpty(_middleName) Then
                _middleInitial = MiddleName.Substring(0, 1)
            Else
                _middleInitial = ""
            End If
        End Set
    End Property

    ''' <summary>Employee's Last Name</summary>
    Protected Friend Property LastName() As String
        Get
            Return (_lastName)
        End Get
        Set(ByVal Value As String)
            _lastName = Value
        End Set
    End Property

    ''' <summary>Employee's gender</summary>
    Protected Friend Property Gender() As GENDERINFO
        Get
            Return (_gender)
        End Get
        Set(ByVal Value As GENDERINFO)
            _gender = Value
        End Set
    End Property

    ''' <summary>Employee's SSN</summary>
    Protected Friend Property SSN() As String
        Get
            Return (_SSN)
        End Get
        Set(ByVal Value As String)
            _SSN = Value
        End Set
    End Property

    ''' <summary>Employee's date of birth</summary>
    Protected Friend Property DOB() As Date
        Get
            Return (_DOB)
        End Get
        Set(ByVal Value As Date)
            _DOB = Value
        End Set
    End Property

    ''' <summary>Employee's Middle Initial</summary>
    Protected Friend Property MiddleInitial() As String
        Get
            If Not String.IsNullOrEmpty(_middleName) AndAlso Trim(MiddleName).Length > 0 Then
                _middleInitial = Trim(MiddleName).Substring(0, 1)
            End If
            Return (_middleInitial)
        End Get
        Set(ByVal value As String)
            _middleInitial = value
        End Set
    End Property

#End Region

End Class
