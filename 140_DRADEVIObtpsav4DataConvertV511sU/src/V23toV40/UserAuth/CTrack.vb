' Converts access-restricted user (track) data from the DataObjectV23 types to the DataObjectV40
' types by chaining the DataConvertV511s V23toV30 and V30toV40 CTrack converters. A whole list can
' be built into a new collection or moved into an existing one from a start index. Single records,
' track settings, per-type counters and per-size counters are converted one object at a time. In
' every method the first stage yields a DataObjectV30 object that lives only in a local and is
' handed straight to the second stage, whose result is returned. The class keeps no state.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV40.UserAuth
#Region "UNITY_CONVERT"
    ''' -----------------------------------------------------------------------------
    ''' Project	 : V1
    ''' Class	 : CTrack
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	アクセス制限ユーザー情報(UC_TrackInfo)関連の変換
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2008/12/04	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
#End Region
    Public Class CTrack

#Region "メソッド"

#Region "アクセス制限ユーザー情報作成"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        '''     アクセス制限ユーザー情報(CTrack)の作成処理
        ''' </summary>
        ''' <param name="sourceList">変換前アクセス制限ユーザー情報(CTrack)</param>
        ''' <returns>
        '''     作成されたアクセス制限ユーザー情報(CTrack)
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>  
        ''' </history>
        ''' -----------------------------------------------------------------------------

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DataObjectV40.Device.UserAuth.CTrackInfoCollection
            Dim objRetTrack As DataObjectV40.Device.UserAuth.CTrackInfoCollection
            ' The V23 list is first converted into a complete V30 collection; any handling of a
            ' Nothing or empty source is left to that converter.
            Dim objV30Track As DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' That V30 collection is then converted into the V40 collection the caller receives.
            objRetTrack = DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CTrack.CreateCollection(objV30Track)
            Return objRetTrack

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        '''     アクセス制限ユーザー情報(CTrack)の移送処理
        ''' </summary>
        ''' <param name="sourceList">移送前アクセス制限情報リスト</param>
        ''' <param name="destList">作成されたアクセス制限情報リスト</param>
        ''' <param name="intStartIndex">移送開始位置</param>
        ''' <returns>
        '''     移送後のインデックスを設定する
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>  
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim objRetTrackInfo As Integer
            ' Even when moving, the first stage uses CreateCollection: the whole V23 list becomes
            ' a new V30 collection, and only the second stage deals with destList and the start
            ' index.
            Dim objV30Track As DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            ' The second stage writes into the caller's destList beginning at intStartIndex.
            ' Because destList is ByRef here, a collection that stage assigns through a ByRef
            ' parameter of its own replaces the caller's. Its integer result is returned without
            ' adjustment.
            objRetTrackInfo = DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CTrack.MoveCollection(objV30Track, destList, intStartIndex)
            Return objRetTrackInfo
        End Function

#End Region

#Region "アイテム情報クラス変換"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        '''     アイテム情報クラス(UC_TrackInfo)の新旧変換処理
        ''' </summary>
        ''' <param name="source">変換前クラスアイテム情報クラス(UC_TrackInfo)</param>
        ''' <returns>
        '''     変換後のユーザー情報クラス(User)
        ''' </returns>
        ''' <remarks>
        '''     ユーザー情報クラス(UC_TrackInfo)の新旧を変換する
        ''' </remarks>
        ''' <history>  
        ''' </history>
        ''' -----------------------------------------------------------------------------

        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV40.Device.UserAuth.CTrackInfo) As DataObjectV40.Device.UserAuth.CTrackInfo

            Dim objRetTrack As DataObjectV40.Device.UserAuth.CTrackInfo
            ' dest plays no part in the first stage: Nothing is passed as its target, so the V23
            ' record is converted without any existing V30 record to fill.
            Dim objV30Track As DataObjectV30.Device.UserAuth.CTrackInfo = DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            ' Only this stage sees dest. Because dest is ByVal in this method, a replacement
            ' object the stage assigns to it stays local and reaches the caller only through the
            ' return value.
            objRetTrack = DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertItem(objV30Track, dest)
            Return objRetTrack
        End Function

#End Region

#Region "追跡ユーザー設定情報変換"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        '''     追跡ユーザー設定情報クラス(CTrackSetting)の新旧変換処理
        ''' </summary>
        ''' <param name="source">変換前クラス追跡ユーザー設定情報クラス(CTrackSetting)</param>
        ''' <returns>
        '''     変換後の追跡ユーザー設定情報クラス(CTrackSetting)
        ''' </returns>
        ''' <remarks>
        '''     追跡ユーザー設定情報クラス(CTrackSetting)の新旧を変換する
        ''' </remarks>
        ''' <history>  
        ''' </history>
        ''' -----------------------------------------------------------------------------

        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
            Dim objSource As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
            Dim objRetTrackSet As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
            Dim objV30TrackSet As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' Nothing again serves as the intermediate V30 target, as in the other single-object
            ' conversions of this class.
            Dim objV30Dest As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            objV30TrackSet = DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(objSource, objV30Dest)
            ' Here dest is ByRef, unlike in ConvertItem, so the caller's own variable is what the
            ' second stage receives; that stage's result is returned.
            objRetTrackSet = DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTrackSetting(objV30TrackSet, dest)
            Return objRetTrackSet
        End Function

#End Region

#Region "アクセス制限ユーザー単位カウント項目存在変換"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        '''     アクセス制限ユーザー単位カウント項目存在クラス(CTypeCounter)の新旧変換処理
        ''' </summary>
        ''' <param name="source">変換前クラス種類別カウント項目存在クラス(CTypeCounter)</param>
        ''' <returns>
        '''     変換後の種類別カウント項目存在クラス(CTypeCounter)
        ''' </returns>
        ''' <remarks>
        '''     種類別カウント項目存在クラス(CTypeCounter)の新旧を変換する
        ''' </remarks>
        ''' <history>  
        ''' </history>
        ''' -----------------------------------------------------------------------------

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            Dim objSource As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim objTypeCounter As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            Dim objV30TypeCounter As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim objV30Dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Uses the CTrack converters. CUser has same-named methods for the same counter types
            ' that go through the CUser converters instead, so the class called selects the
            ' conversion path.
            objV30TypeCounter = DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(objSource, objV30Dest)
            ' The V30 per-type counter is converted into the caller's dest; no null check sits
            ' between the two stages.
            objTypeCounter = DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTypeCounter(objV30TypeCounter, dest)
            Return objTypeCounter
        End Function

#End Region

#Region "サイズ別カウント目単位カウント項目存在変換"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        '''     サイズ別カウント項目存在クラス(CSizeCounter)の新旧変換処理
        ''' </summary>
        ''' <param name="source">変換前クラスサイズ別カウント項目存在クラス(CSizeCounter)</param>
        ''' <returns>
        '''     変換後のサイズ別カウント項目存在クラス(CSizeCounter)
        ''' </returns>
        ''' <remarks>
        '''     サイズ別カウント項目存在クラス(CSizeCounter)の新旧を変換する
        ''' </remarks>
        ''' <history>  
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            Dim objSource As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim objSizeCounter As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            Dim objV30SizeCounter As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim objV30Dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Per-size counters take the same route through the CTrack converters, first to a V30
            ' counter with a Nothing target.
            objV30SizeCounter = DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(objSource, objV30Dest)
            ' The V30 size counter is then converted into the caller's dest, and that result is
            ' returned.
            objSizeCounter = DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertSizeCounter(objV30SizeCounter, dest)
            Return objSizeCounter
        End Function

#End Region

#End Region


    End Class
End Namespace
