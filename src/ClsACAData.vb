' Holds one classdataset per report, question or lookup area of the ACA data, such as Job Corps,
' the quarterly report, demographics, questions and answers, and filtered classes with their
' students. Each property gets a new, empty classdataset when the object is built, so callers can
' read or fill it without first checking for Nothing. The properties share no state, and the code
' requires no order of access.
Imports TELTANORSystem.AccountsDB
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.DBService
Imports TELTANORSystem.TELTANORNetBase

Partial Public Class ClsACAData

#Region "Job Corp"

    Public Property dsJobCorp As classdataset = New classdataset

#End Region

#Region "Quarter Report (FEP)"

    Public Property dsFEP As classdataset = New classdataset
#End Region

#Region "Demographic Data"

    Public Property dsDemoData As classdataset = New classdataset

#End Region

#Region "Impact Report"

    Public Property dsImpactReport As classdataset = New classdataset
#End Region

#Region "Instructor Section"
    Public Property dsInstructorData As classdataset = New classdataset
#End Region

#Region "Section Name"
    Public Property dsSectionNameData As classdataset = New classdataset
#End Region

#Region "Supplement Award Source"
    Public Property dsSupplementAwardSource As classdataset = New classdataset
    ''' <summary>
    ''' Supplement award data takes two datasets in one region, one for the award source and one for
    ''' the other award source name, each filled on its own.
    ''' </summary>
    Public Property dsOtherAwardSourceName As classdataset = New classdataset
#End Region

#Region "Grant Report Question"
    Public Property dsGrantReportQuestion As classdataset = New classdataset
#End Region

#Region "The Board Questions"
    Public Property dsTheBoardQuestion As classdataset = New classdataset
#End Region

#Region "Family Literacy"
    Public Property dsFamilyLiteracy As classdataset = New classdataset
#End Region

#Region "ACA Question Headers"
    Public Property dsQuestionHeader As classdataset = New classdataset
#End Region

#Region "ACA Questions - Answers"
    Public Property dsQuestion As classdataset = New classdataset
#End Region

#Region "Adult Student Components"
    Public Property dsAdultStudentComponents As classdataset = New classdataset
#End Region

#Region "Student Selection of Site"
    Public Property dsStudentSelectionSite As classdataset = New classdataset
#End Region

#Region "Student Schedule Result Codes - Lookup Table"
    Public Property dsStudentScheduleResultCodes As classdataset = New classdataset
#End Region

#Region "Filtered Classes"
    Public Property dsFilteredClasses As classdataset = New classdataset
#End Region
#Region "Filtered Classes Students"
    ''' <summary>
    ''' The filtered classes and their students are held in two separate datasets, so filling one
    ''' leaves the other unchanged.
    ''' </summary>
    Public Property dsFilteredClassesStudents As classdataset = New classdataset

#End Region
End Class
