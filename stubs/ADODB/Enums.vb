' Stands in for the enums of ADODB (Microsoft ActiveX Data Objects) and ADOX (ADO Ext. for DDL): only the members the code uses.
' They are types inside the namespaces, as in the COM interop assemblies, so "Imports ADODB.LockTypeEnum" brings in bare members.
Namespace Global.ADODB
    Public Enum CursorTypeEnum
        adOpenKeyset = 1
        adOpenDynamic = 2
    End Enum
    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockOptimistic = 3
    End Enum
    Public Enum CursorLocationEnum
        adUseClient = 3
        adUseClientBatch = 3
    End Enum
    Public Enum SearchDirectionEnum
        adSearchForward = 1
    End Enum
    Public Enum AffectEnum
        adAffectCurrent = 1
    End Enum
    Public Enum EditModeEnum
        adEditNone = 0
        adEditInProgress = 1
        adEditAdd = 2
    End Enum
    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum
    Public Enum CommandTypeEnum
        adCmdUnspecified = -1
    End Enum
End Namespace

Namespace Global.ADOX
    Public Enum DataTypeEnum
        adInteger = 3
        adDate = 7
        adWChar = 130
        adVarWChar = 202
        adLongVarWChar = 203
    End Enum
End Namespace
