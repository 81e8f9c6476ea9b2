' Translates a V50 edit flag into the V30 enum member of the same name, for use when V50 records
' are converted back to V30.
Imports V50Obj = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V30Obj = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V50toV30.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps seven flags one-for-one. Any other value leaves the Select without reaching a
        ''' Return, so the function yields the V30 enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V50Obj.Device.Common.CEnumDefine.EEditFlag) As V30Obj.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V50Obj.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V30Obj.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V50Obj.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V30Obj.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V50Obj.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V30Obj.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V50Obj.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V30Obj.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V50Obj.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V30Obj.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V50Obj.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V30Obj.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V50Obj.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V30Obj.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class

End Namespace
