''' <summary>
''' The message codes jsMessage takes. ErrorCodes holds every code; each list holds the codes of one
''' kind of dialog, matched by name (see jsMessage.New).
''' </summary>
Public Class ErrorCode

    Public Enum ErrorCodes
        FileNotFound
        PathNotFound
        WrongFileType
        GeneralError
        BlankMandatoryField
        GeneralAlert
        InvalidDataInput
        InvalidDataType
        DateOutOfRange
        DateInPast
        GeneralInfo
        ConfirmChanges
        ConfirmSubmission
    End Enum

    Public Enum ErrorList
        FileNotFound
        PathNotFound
        WrongFileType
        GeneralError
    End Enum

    Public Enum AlertList
        BlankMandatoryField
        GeneralAlert
        InvalidDataInput
        InvalidDataType
        DateOutOfRange
        DateInPast
    End Enum

    Public Enum InfoList
        GeneralInfo
    End Enum

    Public Enum QuestionList
        ConfirmChanges
        ConfirmSubmission
    End Enum

End Class
