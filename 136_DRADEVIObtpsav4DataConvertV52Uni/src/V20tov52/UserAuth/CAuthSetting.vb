Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter


Namespace V20tov52.UserAuth
    ''' <summary>
    ''' ユーザー認証関連
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' アクセスオブジェクト変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting

            'V2.0→V2.3公開の変換
            Dim wDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            'V2.3→V3.0公開の変換
            Dim wDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(wDestV23, Nothing)


            'V3.0→V4.0公開の変換
            Return DataConvertV52.UnityToUnity.V30tov52.UserAuth.CAuthSetting.ConvertItem(wDestV30, dest)


        End Function 'ConvertItem

        ''' <summary>
        ''' コレクションオブジェクト変換
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            'V2.0→V2.3公開の変換
            Dim wDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)

            'V2.3→V3.0公開の変換
            Dim wDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(wDestV23, Nothing)


            'V3.0→V4.0公開の変換
            Return DataConvertV52.UnityToUnity.V30tov52.UserAuth.CAuthSetting.ConvertList(wDestV30, dest)


        End Function 'ConvertList

    End Class

End Namespace
