' Forwards the V23 to V30 conversion of the user authentication setting, and of its Active
' Directory domain information, to the same-named DataConvertV30 class. The file has no Imports,
' so every type is written with its full namespace. This also keeps the V23 and V30 types of the
' same name apart.
Namespace V23toV30.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' CAuthSettingオブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest">変換後のCAuthSettingオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

        ' dest is ByRef and is passed on as a reference, so a replacement made by the library
        ' reaches the caller.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' CActiveDirectoryDomainInfoオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' The domain information also takes a ByRef dest. The caller gets the converted object as
        ' the return value, and also in its own variable if the library replaces it.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
    End Function

End Class
End Namespace
