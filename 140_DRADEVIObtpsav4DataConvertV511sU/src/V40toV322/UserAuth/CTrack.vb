' Converts track data from the V40 UserAuth model to the V322 one. It handles track collections, a
' single track entry, and the track setting, type counter and size counter parameters. Each Shared
' method passes its arguments unchanged to the same-named method of CTrack in the DataConvertV322
' V40toV322.UserAuth namespace and returns that result. The class keeps no state and needs no call
' order. Its members match the V40toV31 track converter one for one, differing only in target
' types and in the class they forward to.
Option Strict Off
Option Explicit On
Imports Dev = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports V322Dev = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports V322Para = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports v40CTrackInfo = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo
Imports v40CTrackSetting = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
Imports v322CTrackSetting = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
Imports v40CTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
Imports v322CTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
Imports v40CSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
Imports v322CSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
Imports ConvV322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth

Namespace V40toV322.UserAuth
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
     As V322Dev.CTrackInfoCollection

        ' sourceList reaches the delegated call without a null check, and the V322 collection it
        ' returns is passed back as is.
        Return ConvV322.CTrack.CreateCollection(sourceList)

    End Function
    ''' <summary>
    '''  データコレクションを新しいデータコレクションに移動する
    ''' </summary>
    ''' <param name="sourceList">移動元データコレクション</param>
    ''' <param name="destList">移動先データコレクション</param>
    ''' <param name="intStartIndex">移動元データコレクションのインデックス</param>
    ''' <returns>変換した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As Dev.CTrackInfoCollection, ByRef destList As V322Dev.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' There is no range check on intStartIndex here; the caller's ByRef destList and the
        ' returned count pass straight through.
        Return ConvV322.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' データを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v40CTrackInfo, _
                                       ByVal dest As V322Dev.CTrackInfo) As V322Dev.CTrackInfo

        ' With dest ByVal, a replacement object from the delegated call is visible to the caller
        ' only through the return value.
        Return ConvV322.CTrack.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' データコレクションを変換する(CTrackSetting)
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As v40CTrackSetting, _
                                               ByRef dest As v322CTrackSetting) As V322Para.CTrackSetting

        ' v322CTrackSetting and V322Para.CTrackSetting are two aliases for the same V322 type, so
        ' dest and the result share one type.
        Return ConvV322.CTrack.ConvertTrackSetting(source, dest)
    End Function
    ''' <summary>
    ''' CTypeCounterを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v40CTypeCounter, _
                                              ByRef dest As v322CTypeCounter) As v322CTypeCounter

        ' dest is ByRef and goes on as the caller's own variable.
        Return ConvV322.CTrack.ConvertTypeCounter(source, dest)

    End Function
    ''' <summary>
    ''' CSizeCounterを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v40CSizeCounter, _
                                              ByRef dest As v322CSizeCounter) As v322CSizeCounter

        ' Forwards to ConvV322.CTrack, as the type counter does, and returns the V322 size counter
        ' unchanged.
        Return ConvV322.CTrack.ConvertSizeCounter(source, dest)
    End Function

End Class
End Namespace
