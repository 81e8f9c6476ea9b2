' Converts track data from the V40 UserAuth object model to the V31 one. It handles whole track
' collections, a single track entry, and the track setting, type counter and size counter
' parameters. Every method is Shared and hands its arguments unchanged to the same-named method of
' CTrack in the DataConvertV40 V40toV31.UserAuth namespace, then returns that result as it is. The
' class therefore holds no state and needs no call order. Option Strict Off lets implicit
' narrowing conversions and late binding compile anywhere in the file.
Option Strict Off
Option Explicit On
Imports Dev = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports V31Dev = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports V31Para = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports v40CTrackInfo = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo
Imports v40CTrackSetting = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
Imports v31CTrackSetting = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting
Imports v40CTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
Imports v31CTypeCounter = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
Imports v40CSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
Imports v31CSizeCounter = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
Imports ConvV40 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.UserAuth

Namespace V40toV31.UserAuth
''' <summary>
''' CTrack を変換するクラス
''' </summary>
''' <remarks></remarks>
Public Class CTrack
    ''' <summary>
    ''' データコレクションを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元配列</param>
    ''' <returns>変換後データコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As Dev.CTrackInfoCollection) _
     As V31Dev.CTrackInfoCollection

        ' Nothing is checked or copied here: a null sourceList reaches the delegated
        ' CreateCollection as it is, and its V31 collection comes back untouched.
        Return ConvV40.CTrack.CreateCollection(sourceList)

    End Function
    ''' <summary>
    '''  データコレクションを新しいデータコレクションに移動する
    ''' </summary>
    ''' <param name="sourceList">移動元データコレクション</param>
    ''' <param name="destList">移動先データコレクション</param>
    ''' <param name="intStartIndex">移動元データコレクションのインデックス</param>
    ''' <returns>変換した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As Dev.CTrackInfoCollection, ByRef destList As V31Dev.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' This wrapper does no range check on intStartIndex, and destList is passed on as the same
        ' ByRef variable the caller supplied.
        Return ConvV40.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' データを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v40CTrackInfo, _
                                       ByVal dest As V31Dev.CTrackInfo) As V31Dev.CTrackInfo

        ' dest is ByVal here, so if the delegated call swaps in another object, the caller's own
        ' variable keeps its old reference; use the return value to get the converted entry.
        Return ConvV40.CTrack.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' データコレクションを変換する(CTrackSetting)
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As v40CTrackSetting, _
                                               ByRef dest As v31CTrackSetting) As V31Para.CTrackSetting

        ' v31CTrackSetting and V31Para.CTrackSetting are two aliases for the same V31 type, so the
        ' ByRef dest and the return value share one type.
        Return ConvV40.CTrack.ConvertTrackSetting(source, dest)
    End Function
    ''' <summary>
    ''' CTypeCounterを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v40CTypeCounter, _
                                              ByRef dest As v31CTypeCounter) As v31CTypeCounter

        Return ConvV40.CTrack.ConvertTypeCounter(source, dest)

    End Function
    ''' <summary>
    ''' CSizeCounterを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v40CSizeCounter, _
                                              ByRef dest As v31CSizeCounter) As v31CSizeCounter

        ' As with the type counter, dest is ByRef and the V31 result is returned unchanged.
        Return ConvV40.CTrack.ConvertSizeCounter(source, dest)
    End Function
End Class
End Namespace
