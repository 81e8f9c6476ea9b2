' Converts V23 user-authentication settings, and the Active Directory domain information inside
' them, to V30. Both methods delegate directly to the CAuthSetting converter in the V30
' data-convert library and return its result unchanged.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DataObjectV23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObjectV30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30


Namespace V23toV30.UserAuth
    Public Class CAuthSetting


        ''' <summary>
        ''' CAuthSettingインスタンスオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換前CAuthSettingインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">変換後CAuthSettingインスタンスオブジェクト(V30)</param>
        ''' <returns>変換後CAuthSettingインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.CAuthSetting, _
                                          ByRef dest As DataObjectV30.CAuthSetting) As DataObjectV30.CAuthSetting
            ' The whole auth-setting conversion, including any nested domain entries, is done by
            ' the library; dest goes through ByRef.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfoインスタンスオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換前CActiveDirectoryDomainInfoインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">変換後CActiveDirectoryDomainInfoインスタンスオブジェクト(V30)</param>
        ''' <returns>変換後CActiveDirectoryDomainInfoインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV23Param.CActiveDirectoryDomainInfo, _
                                          ByRef dest As DataObjectV30Param.CActiveDirectoryDomainInfo) As DataObjectV30Param.CActiveDirectoryDomainInfo
            ' Converts a single Active Directory domain entry; despite the name, this takes one
            ' object and not a list.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function


    End Class
End Namespace
