' Forwards V4.01-to-V2.0 user-authentication setting conversions to the CAuthSetting class under
' DataConvertV401.UnityToUnity.V401toV20.UserAuth. Each method passes its arguments on unchanged
' and returns that class's result, so conversion rules live there. No state is kept.
Imports CONVERTV20_V401_Auth = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV20.UserAuth

Namespace V401toV20.UserAuth

#Region "CAuthSetting"

    ''' <summary>
    ''' Has no fields and only Shared members.
    ''' </summary>
    Public Class CAuthSetting

#Region "ConvertItem"
        '----------------------------------------------------------------------------------------------
        'メソッド名 : CAuthSetting.ConvertItem()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CAuthSetting source 変換元
        '            CAuthSetting dest    変換先
        '戻り値　：CAuthSetting  変換後データ
        '例　　　: dist = CAuthSetting.ConvertItem(Data,dist)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            ' dest is ByRef and handed on as is. The caller gets the delegate's return value.
            Return CONVERTV20_V401_Auth.CAuthSetting.ConvertItem(source, dest)
        End Function

#End Region

#Region "ConvertList"
        '----------------------------------------------------------------------------------------------
        'メソッド名 : CAuthSetting.ConvertList()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CActiveDirectoryDomainInfo source 変換元
        '戻り値　：CActiveDirectoryDomainInfo  変換後データ
        '例　　　: dist = CAuthSetting.ConvertList(Data)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Unlike the V34toV42 overload with the same source type, this single overload returns
            ' a CActiveDirectoryDomainInfo of the V2.0 model.
            Return CONVERTV20_V401_Auth.CAuthSetting.ConvertList(source)
        End Function
#End Region

    End Class

#End Region

End Namespace
