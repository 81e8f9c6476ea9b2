' Converts user authentication settings and Active Directory domain info from v2 to v4.01. Each
' call passes straight to the V20toV401 CAuthSetting of the DataConvertV401 library, and nothing
' is kept between calls.
Option Explicit On
Option Strict On

Imports dos20 = DRADEVIO.bt.psa.v2.DataObject
Imports dos401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports dos40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports dow2020 = DRADEVIO.bt.psa.v2.DataObjectV20
Imports dos23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports dos30 = DRADEVIO.bt.psa.v3.DataObjectV30

Imports dco401 = DRADEVIO.bt.psa.v4.DataConvertV401

Namespace V20toV401.UserAuth
    ''' <summary>
    ''' ユーザー認証>認証設定インタフェース
    ''' </summary>
    ''' <remarks>なし</remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' データ変換を行うメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As dos20.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As dos401.Device.UserAuth.CAuthSetting) As dos401.Device.UserAuth.CAuthSetting

            ' Source and the caller's ByRef dest go to the library unchanged, and the library's
            ' result is returned.
            Return dco401.UnityToUnity.V20toV401.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' データ変換を行うメソッド
        ''' </summary>
        ''' <param name="source">変換元対象</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As dos20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As dos401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As dos401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Unlike the IP filtering and weekly timer list methods, this one also takes a
            ' destination. It is received ByRef and forwarded to the library, and the library's
            ' return value is the result.
            Return dco401.UnityToUnity.V20toV401.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function

    End Class
End Namespace
