Imports V23Object = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30Object = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V53Object = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V23toV53.UserAuth
    ''' <summary>
    ''' デバイス用変換クラスV23->V53 ユーザー認証設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' 静的コンストラクタ。クラスのインスタンスを生成せず共通のメソッドから呼び出せる
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V23Object.CAuthSetting, ByRef dest As V53Object.CAuthSetting, ByVal IsMonochrom As Boolean) As V53Object.CAuthSetting
            ' V30toV53で行う
            Dim sourceV3 As V30Object.CAuthSetting = V30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            ' V30toV53で行う
            Return V30toV53.UserAuth.CAuthSetting.ConvertItem(sourceV3, dest, IsMonochrom)

        End Function

        ''' <summary>
        ''' 静的コンストラクタ。クラスのインスタンスを生成せず共通のメソッドから呼び出せる
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V23Object.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V53Object.Parameter.CActiveDirectoryDomainInfo) As V53Object.Parameter.CActiveDirectoryDomainInfo
            ' V30toV53で行う
            Dim sourceV3 As V30Object.Parameter.CActiveDirectoryDomainInfo = V30.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            ' V30toV53で行う
            Return V30toV53.UserAuth.CAuthSetting.ConvertList(sourceV3, dest)
        End Function

    End Class
End Namespace
