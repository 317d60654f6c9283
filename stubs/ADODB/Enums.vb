' Stand-in for classic ADO (ADODB): the enum values the program passes, with ADO's numbers.
Namespace ADODB

    Public Enum CursorTypeEnum
        adOpenForwardOnly = 0
    End Enum

    Public Enum CommandTypeEnum
        adCmdText = 1
    End Enum

    Public Enum DataTypeEnum
        adSmallInt = 2
        adVarChar = 200
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

End Namespace
