' Translates an edit-state flag from the V41 enum to the same-named member of the V72 enum, with
' one case for each of the seven listed members.
Imports V41_Device_Common = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports V72_Device_Common = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Namespace V41toV72.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As V41_Device_Common.CEnumDefine.EEditFlag) As V72_Device_Common.CEnumDefine.EEditFlag
            ' This variable is never assigned, so any V41 value not listed below falls through and
            ' is returned as the V72 enum's zero value.
            Dim objRet As V72_Device_Common.CEnumDefine.EEditFlag

            ' Members are matched by name, not by numeric value, so the mapping holds even if the
            ' two enums number their members differently.
            Select Case objEditFlag
                Case V41_Device_Common.CEnumDefine.EEditFlag.Modified
                    Return V72_Device_Common.CEnumDefine.EEditFlag.Modified
                Case V41_Device_Common.CEnumDefine.EEditFlag.Appended
                    Return V72_Device_Common.CEnumDefine.EEditFlag.Appended
                Case V41_Device_Common.CEnumDefine.EEditFlag.Deleted
                    Return V72_Device_Common.CEnumDefine.EEditFlag.Deleted
                Case V41_Device_Common.CEnumDefine.EEditFlag.Registered
                    Return V72_Device_Common.CEnumDefine.EEditFlag.Registered
                Case V41_Device_Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V72_Device_Common.CEnumDefine.EEditFlag.NotRegistered
                Case V41_Device_Common.CEnumDefine.EEditFlag.OnError
                    Return V72_Device_Common.CEnumDefine.EEditFlag.OnError
                Case V41_Device_Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V72_Device_Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return objRet
        End Function
    End Class
End Namespace
