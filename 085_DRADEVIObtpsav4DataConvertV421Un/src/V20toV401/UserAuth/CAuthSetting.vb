' Converts version 2.0 user authentication settings to version 4.01 by forwarding each object and
' its destination unchanged to the matching DataConvertV401 converter.
Imports DRADEVIO.bt.psa.v2

Namespace V20toV401.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Convert mode auth user
        ''' </summary>
        ''' <param name="source">Version 2.00</param>
        ''' <param name="dest">Version 4.01</param>
        ''' <returns>Version 4.01</returns>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV401.Device.UserAuth.CAuthSetting) As DataObjectV401.Device.UserAuth.CAuthSetting
            ConvertItem = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' This converts one Active Directory domain info object rather than a collection, passing
        ''' source and dest straight through.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ConvertList = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function

    End Class

End Namespace
