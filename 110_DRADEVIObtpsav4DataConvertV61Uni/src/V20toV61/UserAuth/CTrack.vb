' Converts tracking data from v2 to V61 by chaining the v2-to-V23, V23-to-V30 and V30-to-V61
' converters, innermost call first. This covers track entries, their collections, track settings,
' and the per-type and per-size counters. Item converters pass Nothing as the destination to the
' two intermediate stages, so only the last stage receives the caller's dest. Collections are
' handled two ways: CreateCollection returns a new V61 collection, while MoveCollection builds
' full intermediate collections and appends only at the final stage. No state is kept between
' calls.
Option Strict On

Namespace V20toV61.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' トラッキング情報リストを作成する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns>変換されたコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DataObjectV61.Device.UserAuth.CTrackInfoCollection
            ' Each stage returns a collection that the next stage consumes, and nothing is
            ' appended to an existing list here.
            Return V30toV61.UserAuth.CTrack.CreateCollection( _
                    psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                        psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' トラッキング情報リストを引数で渡されたリストに追加する
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">追加変換先リスト（Nothing不可）</param>
        ''' <param name="intStartIndex">開始index</param>
        ''' <returns>end index</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV61.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The two earlier stages use CreateCollection, not MoveCollection, so the whole source
            ' list is first converted into new V23 and V30 collections. Only
            ' V30toV61.MoveCollection writes into destList starting at intStartIndex, and its
            ' return value, documented as the end index, is returned unchanged.
            Return V30toV61.UserAuth.CTrack.MoveCollection( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), _
                    destList, intStartIndex)
        End Function
        ''' <summary>
        ''' トラッキング情報を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest">非nullの場合、返却値の格納先となる</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV61.Device.UserAuth.CTrackInfo) As DataObjectV61.Device.UserAuth.CTrackInfo
            ' Unlike most converters here, this one takes dest ByVal, so if the final stage
            ' assigns a new object to its parameter the caller's variable is not changed; callers
            ' should rely on the return value.
            Return V30toV61.UserAuth.CTrack.ConvertItem( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), _
                    dest)

        End Function

        ''' <summary>
        ''' トラック情報を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">非nullの場合、返却値の格納先となる</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV61.Device.UserAuth.Parameter.CTrackSetting
            ' The track setting goes through the same three stages, and only the final one sees
            ' dest.
            Return V30toV61.UserAuth.CTrack.ConvertTrackSetting( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), _
                dest)
        End Function
        ''' <summary>
        ''' 機能（タイプ）別カウンタ情報を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">非nullの場合、返却値の格納先となる</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
            ' Counters per function type follow the same chain, and the intermediate counter
            ' objects are not kept after the call.
            Return V30toV61.UserAuth.CTrack.ConvertTypeCounter( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), _
                dest)

        End Function


        ''' <summary>
        ''' 機能（サイズ）別カウンタ情報を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">非nullの場合、返却値の格納先となる</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters use the same chain, and the result is whatever the V30toV61 stage
            ' returns.
            Return V30toV61.UserAuth.CTrack.ConvertSizeCounter( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), _
            dest)

        End Function
    End Class
End Namespace
