' Converts V32 authentication settings and Active Directory domain info to V20 through the
' V32toV30, V30toV23 and V23toV20 stages in turn.
Namespace V32toV20.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) _
           As bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

        ' The two inner stages receive Nothing as dest. Only the final stage gets the caller's
        ' dest.
        ConvertItem = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem( _
            v30toV23.UserAuth.CAuthSetting.ConvertItem( _
            v32toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)

    End Function

    Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                       As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' No destination is passed at any stage. Each stage's return value feeds the next, and the
        ' last one is returned.
        ConvertList = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList( _
            v30toV23.UserAuth.CAuthSetting.ConvertList( _
            v32toV30.UserAuth.CAuthSetting.ConvertList(source)))

    End Function

End Class
End Namespace
