' Converts v2.3 track data to v3.0: whole track info collections, a single track info, the device
' track setting, and the type and paper-size counters. Every method hands its arguments unchanged
' to the same-named shared method of the bt.psa.v3 V23toV30 UserAuth CTrack class and returns that
' result, so the conversion rules and the handling of empty or missing input live there.
' CreateCollection yields a new collection, while MoveCollection fills one the caller supplies,
' starting at a given index. No state is shared, so calls may come in any order.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V23toV30.UserAuth


    Public Class CTrack

        ''' <summary>
        ''' トラック情報コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' Only a source list is taken; the returned v3.0 collection is produced by the
            ' delegated CreateCollection.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        End Function


        ''' <summary>
        ''' トラック情報コレクションの移送の変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">追加開始インデックス番号</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                        ByRef destList As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                        ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef and intStartIndex is passed on as given, so where the items land
            ' and the Integer returned are both decided by the delegated MoveCollection. This
            ' wrapper does not check intStartIndex itself.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' トラック情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' Unlike the other converters, dest is ByVal here, so the callee can change the
            ' contents of the passed object but cannot replace the caller's variable.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)

        End Function
        ''' <summary>
        ''' 機器のトラック設定の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            ' The track setting and the ByRef dest go straight to the delegated
            ' ConvertTrackSetting.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function


        ''' <summary>
        ''' カウンター情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter


            ' This counter conversion runs through CTrack; CUser has its own ConvertTypeCounter
            ' with the same types that forwards to the CUser class instead.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function


        ''' <summary>
        ''' 用紙サイズカウンタの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' Paper-size counters follow the same pass-through, with dest ByRef.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function

    End Class
End Namespace
