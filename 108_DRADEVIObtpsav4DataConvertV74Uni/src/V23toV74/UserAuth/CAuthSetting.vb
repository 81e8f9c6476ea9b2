' Converts V23 server authentication settings and Active Directory domain info to V74. Each one
' runs through the V23toV30 UserAuth converter in DataConvertV30 and then through the V30toV74
' converter, whose result is returned. Nothing is stored between calls.
Namespace V23toV74.UserAuth
#Region "<< 使用例 >>"
    '------------------------------------------------------------------------------------------------------------------------------
    '<DradeVioNamespace0>.<DradeVioNamespace1>.DataConvertV74.UnityToUnity.V23toV74.CConvert.<Convert Method>(引数);
    '------------------------------------------------------------------------------------------------------------------------------
#End Region

    Public Class CAuthSetting

#Region "サーバ認証設定のコンバート"
        ''' <summary>
        ''' サーバ認証設定のコンバート
        ''' </summary>
        ''' <param name="source">変換元 </param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先 </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(
         ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting,
         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting,
         ByVal IsMonochrom As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting

            ' Starts as Nothing; the setting returned by the V23toV30 stage is what gets converted
            ' into dest.
            Dim V30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' IsMonochrom is used only by the V30toV74 stage, so any colour-dependent mapping is
            ' applied to V30 data rather than V23 data.
            Return DataConvertV74.UnityToUnity.V30toV74.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, V30Data), dest, IsMonochrom)
        End Function

        ''' <summary>
        ''' Active Directoryのリスト変換
        ''' </summary>
        ''' <param name="source">変換元 </param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先 </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(
         ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,
         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim V30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            ' Despite the name ConvertList, both stages take and return a single
            ' CActiveDirectoryDomainInfo. The V30 value from the first stage is passed on to be
            ' converted into dest.
            Return DataConvertV74.UnityToUnity.V30toV74.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, V30Data), dest)
        End Function

#End Region

    End Class
End Namespace
