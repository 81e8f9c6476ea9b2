' Converts user information from the V4.1 model to the V3.0 model: the user info collection,
' single user items, the per-user authentication setting, and the user-type and paper-size
' counters. Each method forwards its arguments unchanged to the same-named method in
' UnityToUnity.V41toV30.UserAuth.CUser and returns its result, and the class holds no state
' between calls. Collections take two calls in order: CreateCollection yields the destination,
' then MoveCollection copies into it from a start index and returns where the next pass should
' begin.
Imports DRADEVIO.bt.psa.v4.DataConvertV41

Namespace V41toV30.UserAuth
    Public Class CUser


        ''' <summary>
        ''' ユーザー情報コレクションの変換先作成処理
        ''' </summary>
        ''' <param name="sourceList">ConvertSource 変換元データ</param>
        ''' <returns>BlankDest 空の変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CUserInfoCollection) As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' Call this first, because it gives the destination that MoveCollection expects in
            ' destList.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' ユーザー情報コレクションの内容変換処理
        ''' </summary>
        ''' <param name="sourceList">ConvertSource 変換元データ</param>
        ''' <param name="destList">ConvertDest 変換先データ</param>
        ''' <param name="intStartIndex">処理開始番号</param>
        ''' <returns>コピー後、次の処理開始番号</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByRef destList As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Pass the returned index as intStartIndex on a following call against the same
            ' destList to continue from where this call stopped.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ユーザー情報アイテムの変換を行う。
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <param name="dest">ConvertDest 変換先データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CUserInfo, ByVal dest As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' dest is ByVal, so this call can never replace the caller's variable; take the
            ' returned CUserInfo as the result.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ユーザー認証設定アイテムの変換を行う。
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <param name="dest">ConvertDest 変換先データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef and passed straight through. A replacement made by the called method
            ' reaches the caller's variable only if that method also takes it ByRef.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function


        ''' <summary>
        ''' ユーザー種別カウンタのコピー
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <param name="dest">ConvertDest 変換先データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' This has the same signature as CTrack.ConvertTypeCounter but is routed to the CUser
            ' implementation, so pick the class that matches the data being converted.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' 用紙サイズカウンタのコピー
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <param name="dest">ConvertDest 変換先データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' This is routed to the CUser implementation, although CTrack.ConvertSizeCounter
            ' accepts the same types.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
