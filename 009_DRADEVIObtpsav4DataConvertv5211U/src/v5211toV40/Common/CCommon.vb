Imports DO_40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DO_5211 = DRADEVIO.bt.psa.v4.DataObjectV5211.Device

Namespace v5211toV40.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each of the seven edit flags to the V40 flag of the same name. Any other value leaves
    ''' the Select without a Return, so the function yields the enum's zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DO_5211.Common.CEnumDefine.EEditFlag) As DO_40.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DO_5211.Common.CEnumDefine.EEditFlag.Empty
                Return DO_40.Common.CEnumDefine.EEditFlag.Empty
            Case DO_5211.Common.CEnumDefine.EEditFlag.None
                Return DO_40.Common.CEnumDefine.EEditFlag.None
            Case DO_5211.Common.CEnumDefine.EEditFlag.Create
                Return DO_40.Common.CEnumDefine.EEditFlag.Create
            Case DO_5211.Common.CEnumDefine.EEditFlag.Update
                Return DO_40.Common.CEnumDefine.EEditFlag.Update
            Case DO_5211.Common.CEnumDefine.EEditFlag.Delete
                Return DO_40.Common.CEnumDefine.EEditFlag.Delete
            Case DO_5211.Common.CEnumDefine.EEditFlag.DeleteCreate
                Return DO_40.Common.CEnumDefine.EEditFlag.DeleteCreate
            Case DO_5211.Common.CEnumDefine.EEditFlag.Replace
                Return DO_40.Common.CEnumDefine.EEditFlag.Replace
        End Select
    End Function
End Class
End Namespace
