' Classes that XmlSerializer maps to a Message XML document, with a Header block followed by any
' number of StaffData records. Header holds CollectionDetails and Source. Each StaffData nests a
' JobRole list, TeacherData (which carries its own DfE programme list) and MainContract. Nearly
' every value, including dates, money and hours, is a String and is written exactly as given, so
' the caller must format it. Only Source.DateTime is typed; the serializer formats it.
Imports System.Runtime.Serialization, System.Xml.Serialization

Namespace FEWorkforceXml
Public Class CollectionDetails

    ''' <summary>
    ''' IsNullable:=False makes the serializer leave out a field that is Nothing, rather than
    ''' writing an empty element marked xsi:nil; every attribute in this namespace works the same
    ''' way.
    ''' </summary>
    <XmlElement(IsNullable:=False)>
    Public Collection As String

    <XmlElement(IsNullable:=False)>
    Public Year As String

    <XmlElement(IsNullable:=False)>
    Public FilePreparationDate As String
End Class

Public Class Header
    ''' <summary>
    ''' Both children are created here, so a new Message always writes CollectionDetails and Source
    ''' elements, even when all their fields are still Nothing.
    ''' </summary>
    Public CollectionDetails As New CollectionDetails
    Public Source As New Source
End Class

Public Class JobRole

    <XmlElement(IsNullable:=False)>
    Public Role As String

    <XmlElement(IsNullable:=False)>
    Public SubRole As String
End Class

Public Class MainContract

    ''' <summary>
    ''' Pay and hours are plain strings, so no number check or formatting happens here; for example,
    ''' "12.50" is written as given.
    ''' </summary>
    <XmlElement(IsNullable:=False)>
    Public HourlyRate As String

    <XmlElement(IsNullable:=False)>
    Public AnnualSalary As String

    <XmlElement(IsNullable:=False)>
    Public PayRise As String

    <XmlElement(IsNullable:=False)>
    Public WeekContractedHours As String

    <XmlElement(IsNullable:=False)>
    Public ContractType As String

    <XmlElement(IsNullable:=False)>
    Public WeeksAYearContractedToWork As String
End Class

''' <summary>
''' XmlRoot sets the root element name to Message; the Serializable attribute has no effect on
''' XmlSerializer output.
''' </summary>
<Serializable, XmlRoot("Message")>
Public Class Message
    Public Header As New Header
    ''' <summary>
    ''' With XmlElement on a list, each item is written as its own StaffData element directly under
    ''' Message, with no wrapper element; an empty list writes none.
    ''' </summary>
    <XmlElement("StaffData")>
    Public StaffData As New List(Of StaffData)
End Class

Public Class ParticipatedInDfEProgramme

    <XmlElement(IsNullable:=False)>
    Public DfEProgramme As String
End Class

Public Class Source

    <XmlElement(IsNullable:=False)>
    Public ProtectiveMarking As String

    <XmlElement(IsNullable:=False)>
    Public UKPRN As String

    <XmlElement(IsNullable:=False)>
    Public SoftwareSupplier As String

    <XmlElement(IsNullable:=False)>
    Public SoftwarePackage As String

    <XmlElement(IsNullable:=False)>
    Public Release As String

    <XmlElement(IsNullable:=False)>
    Public SerialNo As String

    ''' <summary>
    ''' Being a value type, this is always written, in xs:dateTime form; if it is never set, it
    ''' holds DateTime.MinValue.
    ''' </summary>
    <XmlElement(IsNullable:=False)>
    Public DateTime As DateTime
End Class

Public Class StaffData

    <XmlElement(IsNullable:=False)>
    Public CampusID As String

    <XmlElement(IsNullable:=False)>
    Public FirstName As String

    <XmlElement(IsNullable:=False)>
    Public LastName As String

    <XmlElement(IsNullable:=False)>
    Public DateOfBirth As String

    <XmlElement(IsNullable:=False)>
    Public Gender As String

    <XmlElement(IsNullable:=False)>
    Public Ethnicity As String

    <XmlElement(IsNullable:=False)>
    Public Disability As String

    ''' <summary>
    ''' Not created with New: if left as Nothing or empty, no JobRole elements are written;
    ''' otherwise each item becomes a sibling JobRole element holding Role and SubRole.
    ''' </summary>
    <XmlElement(IsNullable:=False)>
    Public JobRole As List(Of JobRole)

    <XmlElement(IsNullable:=False)>
    Public MainRole As String

    <XmlElement(IsNullable:=False)>
    Public MostSeniorLeader As String

    <XmlElement(IsNullable:=False)>
    Public FTE As String

    ''' <summary>
    ''' Created with New, so a TeacherData element appears for every staff record, even a
    ''' non-teacher one whose fields are all Nothing.
    ''' </summary>
    <XmlElement(IsNullable:=False)>
    Public TeacherData As New TeacherData

    <XmlElement(IsNullable:=False)>
    Public NumberContracts As String

    <XmlElement(IsNullable:=False)>
    Public MainContract As New MainContract

    <XmlElement(IsNullable:=False)>
    Public EmploymentStartDate As String

    <XmlElement(IsNullable:=False)>
    Public CurrentPositionDuration As String

    <XmlElement(IsNullable:=False)>
    Public FurtherEducationDuration As String

    <XmlElement(IsNullable:=False)>
    Public EmploymentEndDate As String

    <XmlElement(IsNullable:=False)>
    Public ReasonForLeaving As String
End Class

Public Class TeacherData

    <XmlElement(IsNullable:=False)>
    Public MainSubjectTaught As String

    <XmlElement(IsNullable:=False)>
    Public HighestQualificationTaught As String

    <XmlElement(IsNullable:=False)>
    Public HighestQualificationEnglish As String

    <XmlElement(IsNullable:=False)>
    Public HighestQualificationMaths As String

    <XmlElement(IsNullable:=False)>
    Public HighestTeachingQualification As String

    <XmlElement(IsNullable:=False)>
    Public TeacherQualificationStudied As String

    <XmlElement(IsNullable:=False)>
    Public TeacherQualificationFunding As String

    <XmlElement(IsNullable:=False)>
    Public ProfessionalTeachingStatus As String

    ''' <summary>
    ''' Like JobRole, this is not created with New; each item becomes a repeated
    ''' ParticipatedInDfEProgrammes element holding one DfEProgramme.
    ''' </summary>
    <XmlElement(IsNullable:=False)>
    Public ParticipatedInDfEProgrammes As List(Of ParticipatedInDfEProgramme)

    <XmlElement(IsNullable:=False)>
    Public IndustryExperienceDuration As String

    <XmlElement(IsNullable:=False)>
    Public CurrentIndustryExperience As String
End Class
End Namespace
