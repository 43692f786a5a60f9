''' <summary>
''' Object model that XmlSerializer turns into a Message document: a Header holding collection and
''' source details, followed by one StaffData element per staff record. Each staff record nests a
''' teacher section, a main contract and optional job roles and programmes. Most values are strings,
''' so they are written exactly as assigned. Fields marked IsNullable False are left out of the
''' output when Nothing rather than written as nil elements. Nested objects created with New are
''' always present, so their elements appear even when empty.
''' </summary>
<Serializable()>
<Xml.Serialization.XmlRoot("Message")>
Public Class FEWMessage
    ''' <summary>
    ''' Both members are created up front, so a new message always serializes a Header containing
    ''' CollectionDetails and Source elements.
    ''' </summary>
    Public Header As New Header
    ''' <summary>
    ''' With XmlElement on the list, each item becomes a repeated &lt;StaffData&gt; sibling directly
    ''' under &lt;Message&gt;, with no wrapping list element.
    ''' </summary>
    <Xml.Serialization.XmlElement("StaffData")>
    Public StaffData As New List(Of StaffData)

End Class

Public Class Header
    Public CollectionDetails As New CollectionDetails
    Public Source As New Source
End Class

Public Class CollectionDetails
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public Collection As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public Year As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public FilePreparationDate As String
End Class

Public Class Source
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public ProtectiveMarking As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public UKPRN As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public SoftwareSupplier As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public SoftwarePackage As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public Release As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public SerialNo As String
    ''' <summary>
    ''' Date is a value type, so this element is always written in xsd:dateTime form, even when
    ''' never set.
    ''' </summary>
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public DateTime As Date
End Class


Public Class StaffData
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public CampusID As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public FirstName As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public LastName As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public DateOfBirth As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public Gender As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public Ethnicity As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public Disability As String
    ''' <summary>
    ''' Each JobRole is written as a repeated &lt;JobRole&gt; element. The list is not created here,
    ''' so when it is left Nothing no JobRole element appears.
    ''' </summary>
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public JobRole As List(Of JobRole)
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public MainRole As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public MostSeniorLeader As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public FTE As String
    ''' <summary>
    ''' Created with each StaffData, so a &lt;TeacherData&gt; element is always emitted, even if
    ''' every field inside it is Nothing.
    ''' </summary>
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public TeacherData As New TeacherData

    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public NumberContracts As String
    ''' <summary>
    ''' Always present for the same reason, so &lt;MainContract&gt; appears even when empty.
    ''' </summary>
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public MainContract As New MainContract
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public EmploymentStartDate As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public CurrentPositionDuration As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public FurtherEducationDuration As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public EmploymentEndDate As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public ReasonForLeaving As String
End Class


Public Class JobRole
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public Role As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public SubRole As String
End Class

''' <summary>
''' The element name comes from the TeacherData field, not this class. Each item is written as
''' &lt;ParticipatedInDfEProgrammes&gt; with a &lt;DfEProgramme&gt; child.
''' </summary>
Public Class ParticipatedInDfEProgramme

    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public DfEProgramme As String

End Class

Public Class TeacherData

    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public MainSubjectTaught As String

    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public HighestQualificationTaught As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public HighestQualificationEnglish As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public HighestQualificationMaths As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public HighestTeachingQualification As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public TeacherQualificationStudied As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public TeacherQualificationFunding As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public ProfessionalTeachingStatus As String

    ''' <summary>
    ''' Not created by default, so no programme elements are written unless a list is assigned.
    ''' </summary>
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public ParticipatedInDfEProgrammes As List(Of ParticipatedInDfEProgramme)

    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public IndustryExperienceDuration As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public CurrentIndustryExperience As String
End Class

Public Class MainContract
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public HourlyRate As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public AnnualSalary As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public PayRise As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public WeekContractedHours As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public ContractType As String
    <Xml.Serialization.XmlElement(IsNullable:=False)>
    Public WeeksAYearContractedToWork As String
End Class
