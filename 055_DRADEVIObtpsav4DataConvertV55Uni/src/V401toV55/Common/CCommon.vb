' Maps the V401 edit-state flag onto the V55 flag of the same name, with one case per member.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V401toV55
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V401toV55.Common
    Public Class CCommon

        ''' <summary>
        ''' A V401 value that no case matches falls out of the Select without a Return, so the
        ''' function yields the default (zero) value of the V55 enum instead of throwing. A member
        ''' added to the V401 enum is mapped by name only once a case for it exists here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V401.Device.Common.CEnumDefine.EEditFlag) As V55.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case V401.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V55.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V401.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V55.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V401.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V55.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V401.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V55.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
