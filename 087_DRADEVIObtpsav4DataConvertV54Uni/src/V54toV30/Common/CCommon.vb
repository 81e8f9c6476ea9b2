' Translates a V54 edit flag into the V30 edit flag of the same name, so converted records keep
' their edit state.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine

Namespace V54toV30.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed members maps one to one. A value outside them leaves the
            ' Select without reaching a Return, and the function then returns the V30 enum's zero
            ' value.
            Select Case objEditFlag
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
