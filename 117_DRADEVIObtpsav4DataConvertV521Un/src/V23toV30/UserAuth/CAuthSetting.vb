' Forwards V23 authentication-setting conversions to the v3 library's
' V23toV30.UserAuth.CAuthSetting. It covers the setting object and its Active Directory domain
' info, and each result is returned unchanged.
Imports v2 = DRADEVIO.bt.psa.v2
Imports v3 = DRADEVIO.bt.psa.v3

Namespace V23toV30.UserAuth
#Region " CAuthSetting "

    ''' <summary>
    ''' CAuthSettingクラスコンバータクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting


        ''' <summary>
        ''' 指定されたCAuthSettingオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem _
                            (ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting,
                             ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting _
                             ) As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' Whole-setting conversion is a pure delegation, with the caller's ByRef dest
            ' forwarded as received.
            ConvertItem = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 指定されたCActiveDirectoryDomainInfoオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList _
            (ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
             ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
             ) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Despite the name ConvertList, this converts one Active Directory domain info object,
            ' passing source and dest unchanged to the library.
            ConvertList = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function


    End Class

#End Region

End Namespace
