' Forwards 2.3-to-3.0 conversions of the user authentication setting, and of one Active Directory
' domain info object, to v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting, adding no
' logic of its own.
Namespace V23toV30.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' AuthSetting
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting

            ' The V23toV53 CAuthSetting calls this same v3 method with dest set to Nothing as its
            ' first stage, so any change there reaches both paths.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' ActiveDirectoryDomainInfoCollection
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Despite its name, this takes and returns a single domain info object plus a
            ' destination, not a collection.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function

    End Class

End Namespace
