' Converts V3.1 user records and their authentication and counter settings into V4.1 objects. Each
' call is delegated, with its arguments unchanged, to the same-named method of the DataConvertV41
' V31toV41 UserAuth CUser class, and the class keeps no state of its own. CreateCollection yields
' a user collection, MoveCollection writes into an existing one beginning at a given index, and
' the item and setting converters each handle a single object.
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V31toV41.UserAuth

''' <summary>
''' All members are shared; the class only groups the user-side entry points for the conversion.
''' </summary>
Public Class CUser

#Region "Convert"

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     ユーザー情報コレクションを複製します。
    ''' </summary>
    ''' <param name="sourceList">[IN]変換元情報</param>
    ''' <returns>ユーザー情報コレクション(変換後)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection

        ' Builds a V4.1 user collection; this wrapper only reads the source list and passes it on.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CUser.CreateCollection(sourceList)

    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     ユーザー情報コレクションを変換します。
    ''' </summary>
    ''' <param name="sourceList">[IN]変換元情報</param>
    ''' <param name="destList">[OUT]変換後情報</param>
    ''' <param name="intStartIndex">[IN]開始Index</param>
    ''' <returns>処理件数(Insert + Update + Delete)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' Returns the delegate's count of processed entries, documented as inserts plus updates
        ' plus deletes. destList is ByRef, so if the delegate replaces the collection, the caller
        ' sees the new one.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     ユーザー情報を変換します。
    ''' </summary>
    ''' <param name="source">[IN]変換元情報</param>
    ''' <param name="dest">[OUT]変換後情報</param>
    ''' <returns>ユーザー情報(変換後)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo

        ' dest is ByVal here, so the returned reference is the one to use. A new object made by
        ' the delegate is not written back to the caller's variable.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CUser.ConvertItem(source, dest)

    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     ユーザー認証設定を変換します。
    ''' </summary>
    ''' <param name="source">[IN]変換元情報</param>
    ''' <param name="dest">[OUT]変換後情報</param>
    ''' <returns>ユーザー認証設定(変換後)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting

        ' Converts the authentication user setting. dest is ByRef, so a new object from the
        ' delegate reaches the caller both through the variable and through the return value.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     機能別カウンタ設定を変換します。
    ''' </summary>
    ''' <param name="source">[IN]変換元情報</param>
    ''' <param name="dest">[OUT]変換後情報</param>
    ''' <returns>機能別カウンタ設定(変換後)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

        ' Shares its parameter types with CTrack.ConvertTypeCounter but is routed to the CUser
        ' delegate rather than the CTrack one.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CUser.ConvertTypeCounter(source, dest)

    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     用紙サイズ別カウンタ設定を変換します。
    ''' </summary>
    ''' <param name="source">[IN]変換元情報</param>
    ''' <param name="dest">[OUT]変換後情報</param>
    ''' <returns>用紙サイズ別カウンタ設定(変換後)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

        ' Likewise routed to the CUser delegate rather than the CTrack one, even though the paper
        ' size counter types are identical.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CUser.ConvertSizeCounter(source, dest)

    End Function

#End Region

End Class

End Namespace
