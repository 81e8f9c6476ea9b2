' Converts V5.3 user-authentication data into V2.0 objects: authentication settings, usage history
' and user records. No method here changes any data itself. Each one passes its input to the
' matching V5.3-to-V3.0 converter and gives that result to the V3.0-to-V2.3 converter. It then
' passes the V2.3 object to the V2.3-to-V2.0 converter and returns what that gives back. The two
' earlier steps always get Nothing as their destination, so only the last step sees the caller's
' destination object or list. Extra inputs such as oAppOption and IsNeedTrack reach the first step
' only.
Option Explicit On
Option Strict On

#Region " Import "
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports v2UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
#End Region

'【解説】Device TO DeviceV20の変換クラス
Namespace V53toV20.UserAuth

#Region " CAuthSetting "

''' <summary>
''' Converts authentication settings and Active Directory domain information through the three-step
''' chain.
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    '''  　認証を変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="IsNeedTrack"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
        ' IsNeedTrack goes only to the V5.3-to-V3.0 step, so whatever effect it has must already
        ' be present in the V3.0 object before the later steps run.
        Dim sourceAsV23 = UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing)
        ' dest is ByRef and is forwarded only to this final V2.3-to-V2.0 call; the earlier steps
        ' were given Nothing instead.
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(sourceAsV23, dest))
    End Function

    ''' <summary>
    '''  　複数認証を変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As Parameter.CActiveDirectoryDomainInfo) As v2UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The domain information is converted as one whole object at each step, with no
        ' destination to fill and no extra options.
        Dim sourceasV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source))
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(sourceasV23))
    End Function

End Class

#End Region


#Region " CTrack "

''' <summary>
''' Converts usage history: whole record collections, single records, the history setting, and the
''' per-function and per-paper-size counters, each through the same three-step chain.
''' </summary>
Public Class CTrack
    ''' <summary>
    '''  履歴情報コレクション一括変換処理　
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks>個々の変換処理メソッドを用いて一括処理する</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
        ' A complete V2.3 collection is built from the whole source list before the last step
        ' builds the V2.0 collection from it.
        Dim sourceAsV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection =
             UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(sourceAsV23))
    End Function

    ''' <summary>
    ''' 　履歴情報を一括移送処理する
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' The earlier steps do not move anything: they build a full V2.3 collection with
        ' CreateCollection, and moving into the caller's list happens only at the last step.
        Dim sourceAsV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection =
             UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
        ' destList and intStartIndex are handed unchanged to the V2.3-to-V2.0 MoveCollection, and
        ' its Integer result is returned as is.
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(sourceAsV23, destList, intStartIndex))
    End Function

    ''' <summary>
    ''' 履歴情報を変換処理する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo,
                                       ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
        ' Both earlier steps receive Nothing as their destination, so the V2.3 record is built
        ' only from the source.
        Dim sourceAsV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo =
             UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
        ' dest is ByVal here, as in CUser.ConvertItem, so if the final converter replaces the
        ' destination the caller sees the new object only through the return value.
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(sourceAsV23, dest))
    End Function


    ''' <summary>
    ''' 　履歴設定値を変換する
    ''' </summary>
    ''' <param name="source as v53.Device.UserAuth.Parameter.CTrackSetting"></param>
    ''' <param name="dest as v2.Device.UserAuth.Parameter.CTrackSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
        ' The history setting follows the same chain, and the caller's dest is used only at the
        ' final step.
        Dim sourceAsV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting =
             UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(sourceAsV23, dest))
    End Function

    ''' <summary>
    ''' 　ユーザ・機能別履歴を変換する
    ''' </summary>
    ''' <param name="source as v53.Device.UserAuth.Parameter.CTypeCounter"></param>
    ''' <param name="dest as v2.Device.UserAuth.Parameter.CTypeCounter"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' The per-function counters go through CTrack's counter converters at every step; CUser
        ' has its own ConvertTypeCounter that chains through the CUser converters instead.
        Dim sourceAsV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter =
             UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(sourceAsV23, dest))
    End Function

    ''' <summary>
    ''' 　ユーザ・用紙別履歴を変換する
    ''' </summary>
    ''' <param name="source as v53.Device.UserAuth.Parameter.CSizeCounter"></param>
    ''' <param name="dest as v2.Device.UserAuth.Parameter.CSizeCounter"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        ' The per-paper-size counters follow the same pattern, again through CTrack's converters
        ' at every step.
        Dim sourceAsV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter =
             UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(sourceAsV23, dest))
    End Function

End Class
#End Region

#Region "CUser"

''' <summary>
''' Converts user records as collections, single users, authenticated-user settings and per-user
''' counters; oAppOption goes into the first step for the first three kinds but not for the
''' counters.
''' </summary>
Public Class CUser
    ''' <summary>
    '''  ユーザ情報コレクション一括変換処理　
    ''' </summary>
    ''' <param name="sourceList">ユーザ情報コレクション</param>
    ''' <returns></returns>
    ''' <remarks>個々の変換処理メソッドを用いて一括処理する</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection,
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
        '変換処理
        Dim sourceAsV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection =
             UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
        ' The V2.0 collection is built from the complete V2.3 collection and returned without
        ' further change.
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(sourceAsV23))
    End Function

    ''' <summary>
    ''' 　ユーザ情報を一括移送処理する
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection,
                                          ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection,
                                          ByVal intStartIndex As Integer,
                                          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' As in CTrack.MoveCollection, the earlier steps build a full V2.3 collection with
        ' CreateCollection, and oAppOption is used only by the first of them.
        Dim sourceAsV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection =
             UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
        ' The move into destList from intStartIndex happens only here, and the Integer that comes
        ' back is returned unchanged.
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(sourceAsV23, destList, intStartIndex))
    End Function

    ''' <summary>
    ''' 　ユーザ情報を変換する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo,
                                       ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo,
                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2UserAuth.CUserInfo
        ' oAppOption reaches only the V5.3-to-V3.0 user converter; the V3.0-to-V2.3 and
        ' V2.3-to-V2.0 steps are called without it.
        Dim sourceAsV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo =
             UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
        ' dest is ByVal, so a replacement object made by the final converter reaches the caller
        ' only through the return value.
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(sourceAsV23, dest))
    End Function

    ''' <summary>
    ''' 　認証ユーザ設定を変換する
    ''' </summary>
    ''' <param name="source as v53.Device.UserAuth.Parameter.CAuthUserSetting"></param>
    ''' <param name="dest as v2.Device.UserAuth.Parameter.CAuthUserSetting"></param>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As Parameter.CAuthUserSetting,
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting,
                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
        ' As in ConvertItem, the application option is used by the first step only, and both
        ' earlier steps get Nothing as their destination.
        Dim sourceAsV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting =
             UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)
        ' The ByRef dest is passed on to the final converter alone.
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(sourceAsV23, dest))
    End Function

    ''' <summary>
    ''' 　ユーザ・機能別履歴を変換する
    ''' </summary>
    ''' <param name="source as v53.Device.UserAuth.Parameter.CTypeCounter"></param>
    ''' <param name="dest as v2.Device.UserAuth.Parameter.CTypeCounter"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' No application option is passed at any step for the user counters, unlike the other
        ' CUser conversions.
        Dim sourceAsV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter =
             UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(sourceAsV23, dest))
    End Function

    ''' <summary>
    ''' 　ユーザ・用紙別履歴を変換する
    ''' </summary>
    ''' <param name="source as v53.Device.UserAuth.Parameter.CSizeCounter"></param>
    ''' <param name="dest as v2.Device.UserAuth.Parameter.CSizeCounter"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        ' The paper-size counters take the same route through the CUser converters, also without
        ' an application option.
        Dim sourceAsV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter =
             UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
        Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(sourceAsV23, dest))
    End Function

End Class

#End Region

End Namespace
