// Stand-in for ADODB (Microsoft ActiveX Data Objects, reached through COM interop): the enums the
// program passes. Values are ADO's, since the callers also pass the raw numbers.
namespace ADODB
{
    public enum CursorTypeEnum { adOpenForwardOnly = 0, adOpenKeyset = 1, adOpenDynamic = 2 }

    public enum LockTypeEnum { adLockReadOnly = 1, adLockOptimistic = 3 }

    public enum CommandTypeEnum { adCmdUnspecified = -1, adCmdTable = 2 }

    public enum AffectEnum { adAffectCurrent = 1 }

    public enum DataTypeEnum { adVarWChar = 202 }

    public enum ParameterDirectionEnum { adParamInput = 1 }
}
