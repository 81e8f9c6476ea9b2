' Converts user information from V2.0 to V4.1 through shared pass-through functions. Each method
' calls the same-named method of DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser with its own
' arguments and returns the result untouched. No state is kept between calls, and the calls need
' no set order. Collection creation, collection moving, item conversion, and the auth-setting and
' counter conversions all leave validation and the handling of empty or Nothing input to the
' delegate.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V20toV41.UserAuth
    Public Class CUser
        ''' <summary>
        ''' ユーザー情報コレクションを生成する
        ''' </summary>
        ''' <param name="sourceList">元コレクション</param>
        ''' <returns>生成後コレクション</returns>
        Public Shared Function CreateCollection( _
            ByVal sourceList As Device.UserAuth.CUserInfoCollection) _
             As V41.Device.UserAuth.CUserInfoCollection

            ' Only the source list is handed over, and the resulting V4.1 collection is exactly
            ' what the delegate returns.
            Return DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.CreateCollection( _
                    sourceList)
        End Function

        ''' <summary>
        ''' ユーザー情報コレクションを移行する
        ''' </summary>
        ''' <param name="sourceList">移行元</param>
        ''' <param name="destList">移行先(直接更新する)</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>スタートインデックス - コレクション件数</returns>
        ''' <remarks>移行元インデックスに対し、
        ''' 移行先インデックス0はintStartIndexとなる。</remarks>
        Public Shared Function MoveCollection( _
           ByVal sourceList As Device.UserAuth.CUserInfoCollection, _
            ByRef destList As V41.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

            ' Because destList is ByRef, a collection the delegate puts in its place reaches the
            ' caller. The returned integer comes straight from the delegate's own index
            ' arithmetic.
            Return DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.MoveCollection( _
                        sourceList, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' ユーザー情報に変換する
        ''' </summary>
        ''' <param name="source">ユーザー情報</param>
        ''' <param name="dest">基となるユーザー情報(上書きされます)</param>
        ''' <returns>指定した値を詰めたユーザー情報</returns>
        Public Shared Function ConvertItem(ByVal source As Device.UserAuth.CUserInfo, _
                                    ByVal dest As V41.Device.UserAuth.CUserInfo) _
                                        As V41.Device.UserAuth.CUserInfo

            ' dest is ByVal, so this call cannot reassign the caller's variable. Use the returned
            ' user information.
            Return DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.ConvertItem( _
                    source, dest)

        End Function

        ''' <summary>
        ''' ユーザー認証設定設定に変換する
        ''' </summary>
        ''' <param name="source">ユーザー認証設定設定</param>
        ''' <param name="dest">変換後ユーザー認証設定設定</param>
        ''' <returns>変換後ユーザー認証設定設定</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V41.Device.UserAuth.Parameter.CAuthUserSetting) As V41.Device.UserAuth.Parameter.CAuthUserSetting

            ' This method and the two counter converters take dest ByRef, unlike ConvertItem, and
            ' forward it without change.
            Return DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

        ''' <summary>
        ''' 機能別カウンタに変換する
        ''' </summary>
        ''' <param name="source">機能別カウンタ</param>
        ''' <param name="dest">変換後機能別カウンタ</param>
        ''' <returns>変換後機能別カウンタ</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V41.Device.UserAuth.Parameter.CTypeCounter) As V41.Device.UserAuth.Parameter.CTypeCounter

            ' These counter types are the same ones CTrack converts, but this class sends them to
            ' its own CUser delegate, so the two paths can convert them differently.
            Return DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' 用紙別カウンタに変換する
        ''' </summary>
        ''' <param name="source">用紙別カウンタ</param>
        ''' <param name="dest">変換後用紙別カウンタ</param>
        ''' <returns>変換後用紙別カウンタ</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V41.Device.UserAuth.Parameter.CSizeCounter) As V41.Device.UserAuth.Parameter.CSizeCounter

            Return DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function

    End Class
End Namespace
