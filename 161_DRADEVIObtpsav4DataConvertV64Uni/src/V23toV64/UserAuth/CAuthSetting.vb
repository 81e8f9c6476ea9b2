' Converts V23 user-authentication settings and Active Directory domain info to V64 by chaining
' the V23toV30 converter with the V30toV64 one. The first stage always receives Nothing as its
' destination, so the caller's ByRef dest is passed only to the second stage, whose result is
' returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace V23toV64.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' 認証設定をコピーして変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrom As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CAuthSetting

            ' IsMonochrom reaches only the V30toV64 stage; the V23toV30 ConvertItem takes the
            ' source and Nothing alone.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest, IsMonochrom)


        End Function

        ''' <summary>
        ''' アクティブディレクトリのドメインを変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Same chain for the domain info: the V30 result of ConvertList(source, Nothing) and
            ' the caller's dest go to the V30toV64 ConvertList.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)

        End Function

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region

    End Class
End Namespace
