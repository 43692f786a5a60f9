' Stand-in for the ADODB COM library: the enums the parts name, with ADO's values.
Namespace ADODB

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum AffectEnum
        adAffectCurrent = 1
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Enum ParameterDirectionEnum
        ''' <summary>
        ''' Input is the only direction in this stub, unlike ADO, which also has output,
        ''' input-output and return-value parameters.
        ''' </summary>
        adParamInput = 1
    End Enum

    Public Enum DataTypeEnum
        adSmallInt = 2
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adBoolean = 11
        adUnsignedTinyInt = 17
        adBigInt = 20
        adGUID = 72
        adChar = 129
        adNumeric = 131
        adDBDate = 133
        adDBTime = 134
        adDBTimeStamp = 135
        adDecimal = 14
        adVarChar = 200
        adLongVarChar = 201
        adVarBinary = 204
        adLongVarBinary = 205
    End Enum

End Namespace
