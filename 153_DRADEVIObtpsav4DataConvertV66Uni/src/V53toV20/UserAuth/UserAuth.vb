' Converts user-authentication data from V53 to V20 form: users, tracking records, their counters
' and settings, and authentication settings. No method maps fields itself. Each one passes the
' value through three existing converters in a fixed order: V53 to V30, V30 to V23, then V23 to
' V20. Where a stage takes a destination, the first two stages are given Nothing, so they produce
' fresh intermediates. Only the final stage sees the caller's dest or destList. Option and flag
' parameters reach only the first stage.
Imports TOBJV20 = DRADEVIO.bt.psa.v2.DataObject
Imports kmBackV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports kmBackV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports TOBJV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports KMAPPOPTION = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports CnvV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V53toV20.UserAuth
    ''' <summary>
    ''' ユーザ認証ユーザー操作-ユーザー情報を操作するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
#Region "ユーザー情報一覧を設定する"
        ''' <summary>
        ''' ユーザー情報一覧を設定する
        ''' </summary>
        ''' <param name="sourceList">変更・比較元のユーザー情報一覧</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>設定したユーザー情報一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As TOBJV53.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As KMAPPOPTION.CAppOption _
                ) As TOBJV20.Device.UserAuth.CUserInfoCollection

            ' The whole source list is converted to V30 and then to V23 in one nested expression;
            ' oAppOption affects only the inner V53-to-V30 call.
            Dim objV23 As kmBackV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            ' The final V23-to-V20 stage builds the returned collection; no existing V20
            ' collection is involved.
            Return CnvV23toV20.UserAuth.CUser.CreateCollection(objV23)
        End Function
        ''' <summary>
        ''' ユーザー情報一覧を移動する
        ''' </summary>
        ''' <param name="sourceList">変更・比較元のユーザー情報一覧</param>
        ''' <param name="destList">変更・比較先のユーザー情報一覧</param>
        ''' <param name="intStartIndex">移動開始のインデックス</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>移動したユーザー情報一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As TOBJV53.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As TOBJV20.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As KMAPPOPTION.CAppOption _
                ) As Integer

            ' The start index is not used until the last stage, so all of sourceList is converted
            ' to V30 and V23 first, whatever index is given.
            Dim objV23 As kmBackV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            ' destList goes ByRef to the V23-to-V20 move together with intStartIndex, and that
            ' stage's Integer result is returned unchanged.
            Return CnvV23toV20.UserAuth.CUser.MoveCollection(objV23, destList, intStartIndex)
        End Function
#End Region


#Region "ユーザー情報を設定する"
        ''' <summary>
        ''' ユーザー情報を設定する
        ''' </summary>
        ''' <param name="source">変更・比較元のユーザー情報</param>
        ''' <param name="dest">変更・比較先のユーザー情報</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>設定したユーザー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                ByVal source As TOBJV53.Device.UserAuth.CUserInfo _
                , ByVal dest As TOBJV20.Device.UserAuth.CUserInfo _
                , ByVal oAppOption As KMAPPOPTION.CAppOption _
                ) As TOBJV20.Device.UserAuth.CUserInfo

            ' Both intermediate conversions receive Nothing as their destination, so the V30 and
            ' V23 user objects are created by those stages rather than supplied by the caller.
            Dim objV23 As kmBackV23.Device.UserAuth.CUserInfo = V30toV23.UserAuth.CUser.ConvertItem(V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
            ' dest is used only here. Because it is taken ByVal, this method cannot reassign the
            ' caller's variable, and the caller gets the object returned by the final stage.
            Return CnvV23toV20.UserAuth.CUser.ConvertItem(objV23, dest)
        End Function
#End Region
#Region ":認証ユーザー制限情報を設定する"
        ''' <summary>
        ''' :認証ユーザー制限情報を設定する
        ''' </summary>
        ''' <param name="source">変更・比較元の認証ユーザー制限情報</param>
        ''' <param name="dest">変更・比較先の認証ユーザー制限情報</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>設定した認証ユーザー制限情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting( _
                 ByVal source As TOBJV53.Device.UserAuth.Parameter.CAuthUserSetting _
                 , ByRef dest As TOBJV20.Device.UserAuth.Parameter.CAuthUserSetting _
                , ByVal oAppOption As KMAPPOPTION.CAppOption _
                    ) As TOBJV20.Device.UserAuth.Parameter.CAuthUserSetting

            ' First stage: oAppOption is needed only here, and the Nothing destination lets the
            ' V53-to-V30 converter produce the V30 setting.
            Dim objV30 As kmBackV30.Device.UserAuth.Parameter.CAuthUserSetting = V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
            ' The second stage turns the V30 setting into a V23 setting, again with a Nothing
            ' destination and no option.
            Dim objV23 As kmBackV23.Device.UserAuth.Parameter.CAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(objV30, Nothing)
            ' The caller's ByRef dest goes only to this last stage, which yields the returned V20
            ' setting.
            Return CnvV23toV20.UserAuth.CUser.ConvertAuthUserSetting(objV23, dest)
        End Function
#End Region

#Region ":用紙A3カウンタユーザー制限カウンタ情報を設定する"
        ''' <summary>
        ''' :用紙A3カウンタユーザー制限カウンタ情報を設定する
        ''' </summary>
        ''' <param name="source">変更・比較元の用紙A3カウンタユーザー制限カウンタ情報</param>
        ''' <param name="dest">変更・比較先の用紙A3カウンタユーザー制限カウンタ情報</param>
        ''' <returns>設定した用紙A3カウンタユーザー制限カウンタ情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
                                ByVal source As TOBJV53.Device.UserAuth.Parameter.CTypeCounter _
                              , ByRef dest As TOBJV20.Device.UserAuth.Parameter.CTypeCounter _
                                ) As TOBJV20.Device.UserAuth.Parameter.CTypeCounter

            ' Counter conversions take no AppOption at any stage. The same three-step chain runs,
            ' with Nothing destinations for the V30 and V23 intermediates.
            Dim objV30 As kmBackV30.Device.UserAuth.Parameter.CTypeCounter = V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Dim objV23 As kmBackV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CUser.ConvertTypeCounter(objV30, Nothing)
            ' dest is handed only to the final V23-to-V20 stage, whose result is returned.
            Return CnvV23toV20.UserAuth.CUser.ConvertTypeCounter(objV23, dest)

        End Function
#End Region
#Region ":用紙サイズユーザー制限カウンタ情報を設定する"
        ''' <summary>
        ''' :用紙サイズユーザー制限カウンタ情報を設定する
        ''' </summary>
        ''' <param name="source">変更・比較元の用紙サイズユーザー制限カウンタ情報</param>
        ''' <param name="dest">変更・比較先の用紙サイズユーザー制限カウンタ情報</param>
        ''' <returns>設定した用紙サイズユーザー制限カウンタ情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
                           ByVal source As TOBJV53.Device.UserAuth.Parameter.CSizeCounter _
                         , ByRef dest As TOBJV20.Device.UserAuth.Parameter.CSizeCounter _
                           ) As TOBJV20.Device.UserAuth.Parameter.CSizeCounter

            ' This is the same chain as ConvertTypeCounter, applied to size counters through the
            ' CUser converters of each stage.
            Dim objV30 As kmBackV30.Device.UserAuth.Parameter.CSizeCounter = V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Dim objV23 As kmBackV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CUser.ConvertSizeCounter(objV30, Nothing)
            ' Only this last stage receives the caller's ByRef dest.
            Return CnvV23toV20.UserAuth.CUser.ConvertSizeCounter(objV23, dest)
        End Function
#End Region

    End Class


    ''' <summary>
    ''' ユーザー認証デバイスユーザー　追跡情報を操作するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
#Region "追跡情報を設定する"
        ''' <summary>
        ''' 追跡情報を設定する
        ''' </summary>
        ''' <param name="sourceList">変更・比較元の追跡情報一覧リスト</param>
        ''' <returns>設定した追跡情報一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As TOBJV53.Device.UserAuth.CTrackInfoCollection _
                ) As TOBJV20.Device.UserAuth.CTrackInfoCollection

            ' Tracking lists take no AppOption; the list is converted to V30 and then to V23 in a
            ' single nested call.
            Dim objV23 As kmBackV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
            ' The V23 collection is turned into the returned V20 collection by the final stage.
            Return CnvV23toV20.UserAuth.CTrack.CreateCollection(objV23)
        End Function
        ''' <summary>
        ''' 追跡情報を移動する
        ''' </summary>
        ''' <param name="sourceList">変更・比較元の追跡情報一覧</param>
        ''' <param name="destList">変更・比較先の追跡情報一覧</param>
        ''' <param name="intStartIndex">移動開始のインデックス</param>
        ''' <returns>移動した追跡情報一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As TOBJV53.Device.UserAuth.CTrackInfoCollection _
            , ByRef destList As TOBJV20.Device.UserAuth.CTrackInfoCollection _
            , ByVal intStartIndex As Integer _
                ) As Integer

            ' The whole source list is converted to V23 before any move takes place, regardless of
            ' intStartIndex.
            Dim sourceListBefore As kmBackV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V53toV30.UserAuth.CTrack.CreateCollection(sourceList))

            ' Returns the Integer result of the V23-to-V20 move into the caller's ByRef destList.
            Return CnvV23toV20.UserAuth.CTrack.MoveCollection(sourceListBefore, destList, intStartIndex)
        End Function
#End Region

#Region "追跡情報を設定する"
        ''' <summary>
        ''' 追跡情報を設定する
        ''' </summary>
        ''' <param name="source">変更・比較元の追跡情報</param>
        ''' <param name="dest">変更・比較先の追跡情報</param>
        ''' <returns>設定した追跡情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                ByVal source As TOBJV53.Device.UserAuth.CTrackInfo _
                , ByVal dest As TOBJV20.Device.UserAuth.CTrackInfo _
                ) As TOBJV20.Device.UserAuth.CTrackInfo

            ' Passing Nothing to both intermediate stages means the V30 and V23 tracking objects
            ' come from those converters, not from the caller.
            Dim objV23 As kmBackV23.Device.UserAuth.CTrackInfo = V30toV23.UserAuth.CTrack.ConvertItem(V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            ' dest is used only by this final stage, and the method returns that stage's result.
            Return CnvV23toV20.UserAuth.CTrack.ConvertItem(objV23, dest)
        End Function
#End Region
#Region ":追跡設定情報を設定する"
        ''' <summary>
        ''' :追跡設定情報を設定する
        ''' </summary>
        ''' <param name="source">変更・比較元の追跡設定情報</param>
        ''' <param name="dest">変更・比較先の追跡設定情報</param>
        ''' <returns>設定した追跡設定情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting( _
                ByVal source As TOBJV53.Device.UserAuth.Parameter.CTrackSetting _
                , ByRef dest As TOBJV20.Device.UserAuth.Parameter.CTrackSetting _
                ) As TOBJV20.Device.UserAuth.Parameter.CTrackSetting

            ' The parameter types are those of a tracking setting. The V53-to-V30 stage gets a
            ' Nothing destination, so it yields a fresh V30 setting.
            Dim objV30 As kmBackV30.Device.UserAuth.Parameter.CTrackSetting = V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Dim objV23 As kmBackV23.Device.UserAuth.Parameter.CTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(objV30, Nothing)
            ' The caller's ByRef dest reaches only the V23-to-V20 stage.
            Return CnvV23toV20.UserAuth.CTrack.ConvertTrackSetting(objV23, dest)
        End Function

#End Region
#Region ":用紙A3カウンタ情報を設定する"
        ''' <summary>
        ''' :用紙A3カウンタ情報を設定する
        ''' </summary>
        ''' <param name="source">変更・比較元の用紙A3カウンタ情報</param>
        ''' <param name="dest">変更・比較先の用紙A3カウンタ情報</param>
        ''' <returns>設定した用紙A3カウンタ情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
                          ByVal source As TOBJV53.Device.UserAuth.Parameter.CTypeCounter _
                        , ByRef dest As TOBJV20.Device.UserAuth.Parameter.CTypeCounter _
                          ) As TOBJV20.Device.UserAuth.Parameter.CTypeCounter

            ' The parameter types match CUser.ConvertTypeCounter, but every stage here calls the
            ' CTrack converters rather than the CUser ones.
            Dim objV30 As kmBackV30.Device.UserAuth.Parameter.CTypeCounter = V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Dim objV23 As kmBackV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(objV30, Nothing)
            ' dest is passed only to this last stage, whose result is returned.
            Return CnvV23toV20.UserAuth.CTrack.ConvertTypeCounter(objV23, dest)
        End Function
#End Region
#Region ":用紙サイズカウンタ情報を設定する"
        ''' <summary>
        ''' :用紙サイズカウンタ情報を設定する
        ''' </summary>
        ''' <param name="source">変更・比較元の用紙サイズカウンタ情報</param>
        ''' <param name="dest">変更・比較先の用紙サイズカウンタ情報</param>
        ''' <returns>設定した用紙サイズカウンタ情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
                 ByVal source As TOBJV53.Device.UserAuth.Parameter.CSizeCounter _
                 , ByRef dest As TOBJV20.Device.UserAuth.Parameter.CSizeCounter _
                 ) As TOBJV20.Device.UserAuth.Parameter.CSizeCounter

            ' As with ConvertTypeCounter in this class, the CTrack converters are used at every
            ' stage, with Nothing destinations for the intermediates.
            Dim objV30 As kmBackV30.Device.UserAuth.Parameter.CSizeCounter = V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Dim objV23 As kmBackV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(objV30, Nothing)
            ' The final V23-to-V20 stage receives dest and produces the return value.
            Return CnvV23toV20.UserAuth.CTrack.ConvertSizeCounter(objV23, dest)

        End Function
#End Region
    End Class


    ''' <summary>
    ''' ユーザー認証　認証設定を操作するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
#Region "認証設定情報を設定する"
        ''' <summary>
        ''' 認証設定情報を設定する
        ''' </summary>
        ''' <param name="source">変更・比較元の認証設定情報</param>
        ''' <param name="dest">変更・比較先の認証設定情報</param>
        ''' <param name="IsNeedTrack">追跡情報に関連する項目を設定するかどうか</param>
        ''' <returns>設定した認証設定情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                ByVal source As TOBJV53.Device.UserAuth.CAuthSetting _
                , ByRef dest As TOBJV20.Device.UserAuth.CAuthSetting _
                , ByVal IsNeedTrack As Boolean _
                ) As TOBJV20.Device.UserAuth.CAuthSetting

            ' IsNeedTrack is forwarded only to the V53-to-V30 stage, so any choice about
            ' track-related items is made there; later stages see only that stage's result.
            Dim objV30 As kmBackV30.Device.UserAuth.CAuthSetting = V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
            ' The V30 result becomes a new V23 authentication setting; no flag is passed at this
            ' level.
            Dim objV23 As kmBackV23.Device.UserAuth.CAuthSetting = V30toV23.UserAuth.CAuthSetting.ConvertItem(objV30, Nothing)
            ' The caller's ByRef dest goes only to this final stage.
            Return CnvV23toV20.UserAuth.CAuthSetting.ConvertItem(objV23, dest)
        End Function

#End Region
#Region "認証設定情報一覧を設定する"
        ''' <summary>
        ''' 認証設定情報一覧を設定する
        ''' </summary>
        ''' <param name="source">変更・比較元の認証設定情報一覧</param>
        ''' <returns>設定した認証設定情報一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
                    ByVal source As TOBJV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                    ) As TOBJV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The Active Directory domain info has no destination parameter, so the result comes
            ' entirely from the return values of the nested V53-to-V30 and V30-to-V23 calls.
            Dim objV23 As kmBackV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(V53toV30.UserAuth.CAuthSetting.ConvertList(source))
            ' The last stage converts the V23 domain info to the returned V20 object.
            Return CnvV23toV20.UserAuth.CAuthSetting.ConvertList(objV23)
        End Function

#End Region

    End Class
End Namespace
