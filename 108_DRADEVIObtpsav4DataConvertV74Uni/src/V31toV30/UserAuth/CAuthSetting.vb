' Converts user authentication settings from the V31 model to the V30 model. ConvertItem handles
' the whole settings object, and ConvertList handles the Active Directory domain information. Both
' pass their arguments to the matching v3 DataConvertV31 UnityToUnity methods and return those
' results.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV30.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' CAuthSetting移送処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV30.Device.UserAuth.CAuthSetting) As DataObjectV30.Device.UserAuth.CAuthSetting

            ' The settings object is converted by the v3 converter from the source and destination
            ' as given.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Activeドメイン移送処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Only the domain information is converted here, apart from the rest of the settings.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(source)

        End Function

    End Class
End Namespace
