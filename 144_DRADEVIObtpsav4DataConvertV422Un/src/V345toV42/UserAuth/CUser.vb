' Converts Ver3.45 user data to Ver4.2 form: user info collections, single user info, user
' settings, and the access-count and output-sheet counters attached to them. Every shared function
' is a one-line pass-through to the function of the same name in
' DataConvertV42.UnityToUnity.V345toV42.UserAuth.CUser. Behaviour, handling of Nothing and errors
' therefore all come from there, and no state links one call to another.
Namespace V345toV42.UserAuth
Public Class CUser

#Region "ユーザー関連"
#Region "CreateCollection() - コレクションの新規作成"
    ''' <summary>
    ''' コレクションの新規作成
    ''' </summary>
    ''' <param name="sourceList">変換元のユーザー情報コレクション</param>
    ''' <returns>変換先のユーザー情報コレクション</returns>
    Public Shared Function CreateCollection(ByVal sourceList As  _
                                             DataObjectV345.Device.UserAuth.CUserInfoCollection) As  _
                                                               DataObjectV42.Device.UserAuth.CUserInfoCollection
        ' Returns the Ver4.2 user info collection the delegate makes from sourceList; there is no
        ' destination argument to fill.
        Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CUser.CreateCollection(sourceList)
    End Function
#End Region

#Region "MoveCollection() - コレクションにコピー"
    ''' <summary>
    ''' コレクションにコピー
    ''' </summary>
    ''' <param name="sourceList">変換元のユーザー情報コレクション</param>
    ''' <param name="destList">変換先のユーザー情報コレクション</param>
    ''' <param name="intStartIndex">変換元コレクションのコピー元インデックスを表す整数値</param>
    ''' <returns>変換先コレクションのコピー先インデックスを表す整数値</returns>
    Public Shared Function MoveCollection(ByVal sourceList As  _
                                           DataObjectV345.Device.UserAuth.CUserInfoCollection,  _
                                           ByRef destList As DataObjectV42.Device.UserAuth.CUserInfoCollection,  _
                                           ByVal intStartIndex As Integer) As Integer
        ' Use this instead of CreateCollection when entries must go into an existing destList.
        ' intStartIndex is forwarded as is, and the delegate's integer result, documented as the
        ' destination copy index, is returned unchanged.
        Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function
#End Region

#End Region

#Region " ユーザー情報関連 "

#Region "ConvertItem() - ユーザー情報"
    ''' <summary>
    ''' ユーザー情報のVer3.45-Ver4.2への変換
    ''' </summary>
    ''' <param name="source">変換元のユーザー情報</param>
    ''' <param name="dest">変換先のユーザー情報</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV42.Device.UserAuth.CUserInfo) As DataObjectV42.Device.UserAuth.CUserInfo

        ' Because dest is taken ByVal, any object the delegate substitutes for dest stays inside
        ' this call; only the returned CUserInfo carries a replacement back to the caller.
        Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CUser.ConvertItem(source, dest)

    End Function
#End Region

#End Region

#Region " ユーザー設定関連 "

#Region "ConvertAuthUserSetting() - ユーザー設定"
    ''' <summary>
    ''' ユーザー設定のVer3.45-Ver4.2への変換
    ''' </summary>
    ''' <param name="source">変換元のユーザー設定</param>
    ''' <param name="dest">変換先のユーザー設定</param>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting,  _
                                                      ByRef dest As  _
                                                            DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting) As  _
                                                                  DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting

        ' The user setting conversion passes the caller's dest reference along ByRef and returns
        ' whatever the delegate returns.
        Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CUser.ConvertAuthUserSetting(source,  _
                                                                           dest)

    End Function
#End Region

#Region "ConvertTypeCounter() - アクセス可能回数情報"
    ''' <summary>
    ''' アクセス可能回数のVer3.45-Ver4.2への変換
    ''' </summary>
    ''' <param name="source">変換元のアクセス可能回数情報</param>
    ''' <param name="dest">変換先のアクセス可能回数情報</param>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter,  _
                                              ByRef dest As  _
                                                    DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As  _
                                                          DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

        ' Takes the same types as CTrack.ConvertTypeCounter but is routed to the V42 CUser
        ' delegate rather than the CTrack one; call the one that belongs to the owning object.
        Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CUser.ConvertTypeCounter(source,  _
                                                                         dest)

    End Function
#End Region

#Region "ConvertSizeCounter() - 出力枚数情報"
    ''' <summary>
    ''' 出力枚数のVer3.45-Ver4.2への変換
    ''' </summary>
    ''' <param name="source">変換元の出力枚数情報</param>
    ''' <param name="dest">変換先の出力枚数情報</param>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter,  _
                                              ByRef dest As  _
                                                    DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As  _
                                                          DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

        ' Output-sheet counters go through the V42 CUser delegate in the same way, with nothing
        ' checked or changed here.
        Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CUser.ConvertSizeCounter(source,  _
                                                                         dest)

    End Function
#End Region

#End Region

End Class
End Namespace
