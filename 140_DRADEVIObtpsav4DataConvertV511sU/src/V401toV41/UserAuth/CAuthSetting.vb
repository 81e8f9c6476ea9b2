' Exposes the V4.01-to-V4.1 conversion of user-authentication settings under this namespace: both
' methods pass their arguments unchanged to the same-named methods of the V41 converter's
' CAuthSetting class and return its result, keeping no state of their own.
Option Strict On

Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DestAuth = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth

Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DestParam = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Imports ConvV41 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V401toV41.UserAuth

Namespace V401toV41.UserAuth
''' <summary>
''' CAuthSetting変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' ユーザー認証複合クラスの個々の変数に値を設定する共通処理
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー先のユーザー認証複合クラス</returns>
    ''' <remarks>内部でdestを直接かえているため注意</remarks>
    Public Shared Function ConvertItem(ByVal source As SrcAuth.CAuthSetting, ByRef dest As DestAuth.CAuthSetting) As DestAuth.CAuthSetting
        ' Callers must pass dest as a variable because it is ByRef, and the value to rely on
        ' afterwards is the one returned here.
        Return ConvV41.CAuthSetting.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' CActiveDirectoryDomainInfoのリスト変換関数
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As SrcParam.CActiveDirectoryDomainInfo) As DestParam.CActiveDirectoryDomainInfo
        ' Despite the List in its name, this takes and returns a single domain-info object,
        ' exactly as the delegate produces it.
        Return ConvV41.CAuthSetting.ConvertList(source)
    End Function

End Class
End Namespace
