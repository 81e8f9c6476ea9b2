' Converts V401 CTrack data objects to V23 by running each one through the V401→V30 CTrack
' converter and then the V30→V23 one. This covers the CTrackInfo collection and its items, and the
' CTrackSetting, CTypeCounter and CSizeCounter parameters. Every function follows one pattern: the
' first stage builds an intermediate V30 object from the source alone. The second stage then
' combines that object with the caller's destination, if one is given. The class holds no state,
' so its shared functions can be called in any order.
Option Strict On
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Namespace V401toV23.UserAuth
    ''' <summary>
    ''' <para>データ変換クラス[UserAuth.CTrack]</para>
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Does nothing; every member is Shared, so no instance is needed to call them.
        ''' </summary>
        Public Sub New()
            'インスタンス不要
        End Sub

        ''' <summary>
        ''' <para>データオブジェクト[UserAuth.CTrackInfo]のコレクションクラスを生成します。</para>
        ''' </summary>
        ''' <param name="sourceList">変換元データオブジェクト</param>
        ''' <returns>生成コレクションクラス</returns>
        ''' <remarks>
        ''' <para>変換元、変換先ともに同じコレクションクラスを生成するだけ。</para>
        ''' <para>戻り値のコレクションクラスに移送は含まない。</para>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.CTrackInfoCollection) As _
            v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            ' V40c→V30c
            Dim oldObj As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' Only the V401 source is needed here, and the V30 result feeds the second stage
            ' directly.
            oldObj = UnityToUnity.V401toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' V30c→V23c
            Dim rtnDest As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' The V23 collection comes from the second stage and is returned as is; this function
            ' copies no items itself.
            rtnDest = UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(oldObj)

            Return rtnDest

        End Function

        ''' <summary>
        ''' <para>データオブジェクト[UserAuth.CTrack]を変換します。(コレクション単位)</para>
        ''' </summary>
        ''' <param name="sourceList">変換元データオブジェクト(Of[UserAuth.CTrack])</param>
        ''' <param name="destList">変換済みデータオブジェクト(Of[UserAuth.CTrack])</param>
        ''' <param name="intStartIndex">移送コレクション開始インデックス</param>
        ''' <returns>移送件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.CTrackInfoCollection, _
                                              ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' V40c→V30c
            Dim oldObj As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The intermediate V30 collection comes from the first stage's CreateCollection, the
            ' same call that CreateCollection above makes. Whatever that call puts in it is what
            ' the second stage receives.
            oldObj = UnityToUnity.V401toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' V30c→V23c
            Dim intRtn As Integer
            ' destList and intStartIndex go only to the second stage. The returned count is the
            ' number that stage reports, and because destList is ByRef, any replacement made there
            ' reaches the caller.
            intRtn = UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(oldObj, destList, intStartIndex)

            Return intRtn

        End Function

        ''' <summary>
        ''' <para>データオブジェクト[UserAuth.CTrackInfo]を変換します。</para>
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換済みデータオブジェクト</param>
        ''' <returns>変換済みデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObject.CTrackInfo, _
                                           ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo

            '' V40c→V30c
            Dim oldObj As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' Nothing is passed as the V30 target, so the intermediate is whatever object the
            ' first stage returns.
            oldObj = UnityToUnity.V401toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            '' V30c→V23c
            Dim rtnDest As v2.DataObjectV23.Device.UserAuth.CTrackInfo
            ' Unlike the other converters here, dest is ByVal. If the second stage replaces it
            ' with a new object, the caller sees that only through this function's return value.
            rtnDest = UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(oldObj, dest)

            Return rtnDest

        End Function
        ''' <summary>
        ''' <para>データオブジェクト[UserAuth.Parameter.TrackSetting]を変換します。</para>
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換済みデータオブジェクト</param>
        ''' <returns>CTrackSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObject.Parameter.CTrackSetting, _
                                        ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) _
                                        As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            Dim oldObj As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' The CType casts source to the type it already has, so it has no effect at run time;
            ' Nothing is passed as the V30 target.
            oldObj = _
                UnityToUnity.V401toV30.UserAuth.CTrack.ConvertTrackSetting(CType(source, DataObject.Parameter.CTrackSetting), Nothing)
            ' V30c→V23c
            Dim rtnDest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            ' The caller's dest is forwarded to the second stage, and that stage's result is
            ' returned. Callers get the converted setting from the return value.
            rtnDest = _
                UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(oldObj, dest)
            Return rtnDest

        End Function
        ''' <summary>
        ''' <para>データオブジェクト[UserAuth.Parameter.CTypeCounter]を変換するコンバーター</para>
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Parameter.CTypeCounter, _
                                                ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As  _
                                                    v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            Dim oldObj As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Same two-stage pattern as ConvertTrackSetting: a cast with no run-time effect, and
            ' Nothing as the V30 target.
            oldObj = _
                UnityToUnity.V401toV30.UserAuth.CTrack.ConvertTypeCounter(CType(source, DataObject.Parameter.CTypeCounter), Nothing)
            ' V30c→V23c
            Dim rtnDest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' The V23 counter returned is the second stage's result, built from the intermediate
            ' and the caller's dest.
            rtnDest = _
                UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(oldObj, dest)
            Return rtnDest

        End Function
        ''' <summary>
        ''' <para>データオブジェクト[UserAuth.Parameter.CSizeCounter]を変換するコンバーター</para>
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Parameter.CSizeCounter, _
                                                ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As  _
                                                    v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Dim oldObj As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the identical route; only the types differ from
            ' ConvertTypeCounter.
            oldObj = _
                UnityToUnity.V401toV30.UserAuth.CTrack.ConvertSizeCounter(CType(source, DataObject.Parameter.CSizeCounter), Nothing)
            ' V30c→V23c
            Dim rtnDest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ' The returned object comes from the V30→V23 stage; dest is only passed through to it.
            rtnDest = _
                UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(oldObj, dest)
            Return rtnDest

        End Function
    End Class

End Namespace
