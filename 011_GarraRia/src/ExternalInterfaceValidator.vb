Imports System.Xml

Partial Public Class ExternalInterfaceValidator
    Implements IRequestValidator

#Region "Variables"

    Dim _mintErrorCode As Integer
    Dim _mstrErrorDescription As String
    Dim _mdtcErrorCodes As Dictionary(Of Integer, String)
#End Region

#Region "Properties"
    ''' <summary>
    ''' These properties are Private but implement IRequestValidator, so callers reach them only
    ''' through an interface reference.
    ''' </summary>
    Private Property mintErrorCode As Integer Implements IRequestValidator.mintErrorCode
        Get
            Return _mintErrorCode
        End Get
        Set(value As Integer)
            _mintErrorCode = value
        End Set
    End Property

    Private Property mstrErrorMessage As String Implements IRequestValidator.mstrErrorMessage
        Get
            Return _mstrErrorDescription
        End Get
        Set(value As String)
            _mstrErrorDescription = value
        End Set
    End Property

    Private Property mdtcErrorCodes As Dictionary(Of Integer, String) Implements IRequestValidator.mdtcErrorCodes
        Get
            Return _mdtcErrorCodes
        End Get
        Set(value As Dictionary(Of Integer, String))
            _mdtcErrorCodes = value
        End Set
    End Property
#End Region

#Region "Constructors"

    Public Sub New()
        ' The error code table is loaded once per instance when it is built.
        mdtcErrorCodes = ErrorCodes.ExternalInterface()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns -1 when PERSONAL_DETAILS_DATA is empty or cannot be processed, 1 when only an E_MAIL
    ''' element is found, and 0 otherwise.
    ''' </summary>
    Private Function IsApplyForVacancyValid(ByVal args As String) As Integer

        Return CheckIfPersonalDetailsOnlyContainsEmailAddress(args)

    End Function

    Private Function CheckIfPersonalDetailsOnlyContainsEmailAddress(ByVal args As String) As Integer
        Dim oXMLDoc As New XmlDocument
        Dim strPersonalDetailsData As String = gfncGetArgument(args, "PERSONAL_DETAILS_DATA")
        Dim blnContainsPDInformation As Boolean = False

        Try
            If strPersonalDetailsData = "" Then
                Return -1
            Else
                oXMLDoc.LoadXml(strPersonalDetailsData)

                ' Enumerating the XmlDocument visits its top-level nodes, so only the root
                ' element's name is checked. For example, <E_MAIL>a</E_MAIL> returns 1, but
                ' <PD><E_MAIL/></PD> returns 0.
                For Each elmElement As XmlElement In oXMLDoc
                    If elmElement.Name <> "E_MAIL" Then
                        blnContainsPDInformation = True
                    End If
                Next

                If Not blnContainsPDInformation Then
                    ' The message logged is the one stored under code 1 in the ExternalInterface
                    ' error table, which matches the value returned next.
                    gsubDebug("ExternalInterfaceValidator : " & ErrorCodes.ExternalInterface()(1), "", False)
                    Return 1
                End If

            End If
        Catch ex As Exception
            gsubDebug("ExternalInterfaceValidator : CheckIfPersonalDetailsOnlyContainsEmailAddress : An exception occurred => " & ex.Message, "", False)
            ' Any exception, including XML that fails to load, gives the same -1 as missing data.
            Return -1
        End Try

        Return 0
    End Function

#End Region

End Class
