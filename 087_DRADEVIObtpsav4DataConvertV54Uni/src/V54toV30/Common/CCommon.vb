Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine

Namespace V54toV30.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps edit flags by member name, so the two enums need not share numeric values. A value
        ''' not listed leaves the Select without a Return, and the function then yields the V30
        ''' enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Add
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Add
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Nochange
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Nochange
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modify
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NoDelete
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NoDelete
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Create
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Create
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Place
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Place
            End Select
        End Function
    End Class
End Namespace
