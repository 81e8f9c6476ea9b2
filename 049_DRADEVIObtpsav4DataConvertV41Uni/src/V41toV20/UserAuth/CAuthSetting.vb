' Converts V4.1 user-authentication settings to V2.0 by passing each object through three
' converters in turn: V41 to V30, V30 to V23, then V23 to V20. ConvertItem handles one settings
' object and ConvertList handles the Active Directory domain-info parameter. Neither reads fields
' itself, so every mapping rule lives in the called converters. The V30 and V23 intermediates are
' created by passing Nothing or no destination, and only the last hop of ConvertItem receives the
' caller's dest.
Option Strict On
Option Explicit On


Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V41toV20.UserAuth

    ''' <summary>
    ''' Both methods are Shared and keep no state, so calls can come in any order. In ConvertItem,
    ''' the caller's dest is handed unchanged to the V23toV20 converter as its destination.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' データがシングルオブジェクトの場合
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CAuthSetting, _
                                ByRef dest As DataObjectV20.Device.UserAuth.CAuthSetting) _
                                        As DataObjectV20.Device.UserAuth.CAuthSetting

            'リターン用変数宣言
            Dim result1 As V2.DataObject.Device.UserAuth.CAuthSetting  ''新形式

            '変換(n-1) → n 
            Dim dst23 As V2.DataObjectV23.Device.UserAuth.CAuthSetting
            ''新・変換先ワーク
            Dim dst33 As V3.DataObjectV30.Device.UserAuth.CAuthSetting
            ''新・変換先ワーク
            '---【V41: In】
            '変換(n) → n-1 
            ''新・変換
            ''新
            dst33 = v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            '---【V30: Out】
            '---【V23: Out】
            '変換(n-1) → n-2 
            ''新・変換
            ''新
            dst23 = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(dst33, Nothing)
            '---【V23: Out】
            '---【V20: Out】
            '変換(n-2) → n-3 
            ''新・変換
            ''新
            result1 = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(dst23, dest)
            '---【V20: Out】
            Return result1
        End Function

        ''' <summary>
        ''' リスト変換版
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                As DataObjectV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            'リターン用変数宣言
            Dim result1 As V2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo  ''新形式

            '変換(n-1) → n 
            Dim dst23 As V2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ''新・変換先ワーク
            Dim dst33 As V3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ''新・変換先ワーク

            '変換(n) → n-1 
            ''新・変換
            dst33 = v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CAuthSetting.ConvertList(source)

            '変換(n-1) → n-2 
            ''新・変換
            dst23 = v4.DataConvertV41.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(dst33)

            '変換(n-2) → n-3 
            ''新・変換
            result1 = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(dst23)

            ' The V20 object returned is exactly what the final V23toV20 hop produced. If an
            ' earlier hop yields Nothing, that Nothing is passed on to the next converter without
            ' a check.
            Return result1
        End Function

    End Class
End Namespace
