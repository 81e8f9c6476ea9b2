' Converts version 2 authentication settings to version 3 in two steps. The version 2.3 library
' first upgrades the source to version 2.3 with Nothing as destination. The V23toV30 converter in
' this version 5.3 library then turns that result into version 3 against the caller's destination.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine

Namespace V20toV30.UserAuth
    Public Class CAuthSetting


        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
            ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting

            Return v4.DataConvertV53.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' Despite its name, this takes and returns a single Active Directory domain info object,
        ''' not a collection, and runs it through the same two steps as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
            ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return v4.DataConvertV53.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)

        End Function

    End Class

End Namespace
