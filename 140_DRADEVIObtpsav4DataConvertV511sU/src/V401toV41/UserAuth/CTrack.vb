' Exposes the V4.01-to-V4.1 conversion of track information under this namespace. Every method
' forwards its arguments unchanged to the same-named method of the V41 converter's CTrack class
' and returns that method's result, so no conversion logic or state lives here. The methods work
' at three levels: a whole track collection, a single track item, and the track setting, type
' counter and size counter parameter objects. Callers therefore pick the level they need, and any
' change to conversion rules belongs in the delegate rather than here.
Option Strict On
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DestAuth = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth

Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DestParam = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Imports ConvV41 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V401toV41.UserAuth

Namespace V401toV41.UserAuth
''' <summary>
''' CTrack変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CTrack

    ''' <summary>
    ''' TrackInfoCollection返却関数
    ''' </summary>
    ''' <param name="sourceList">移し変えるトラック情報のリスト</param>
    ''' <returns>変換後のトラック情報のリスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection) As DestAuth.CTrackInfoCollection
        ' Unlike MoveCollection, the caller supplies no destination list here; the collection
        ' returned is the one the delegate builds.
        Return ConvV41.CTrack.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' トラック情報のリストを移し換え先のリストに移し変える関数
    ''' </summary>
    ''' <param name="sourceList">移し変えるトラック情報のリスト</param>
    ''' <param name="destList">移し換え先トラック情報のリスト</param>
    ''' <param name="intStartIndex">移し変える始めの添字</param>
    ''' <returns>移し変える次の数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection, ByRef destList As DestAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' The Integer returned comes straight from the delegate; destList is ByRef, so the caller
        ' must pass a variable holding the destination list, together with the index to start
        ' from.
        Return ConvV41.CTrack.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' トラック情報を変換する関数
    ''' </summary>
    ''' <param name="source">移し変えるトラック情報</param>
    ''' <param name="dest">移し換え先のトラック情報</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As SrcAuth.CTrackInfo, ByVal dest As DestAuth.CTrackInfo) As DestAuth.CTrackInfo
        ' Unlike the other converters in this class, dest is taken ByVal, so this wrapper cannot
        ' repoint the caller's variable; read the converted item from the return value.
        Return ConvV41.CTrack.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' CTrackSettingの中身を変換するメソッドです。
    ''' </summary>
    ''' <param name="source">変換元のCTrackSetting</param>
    ''' <param name="dest">設定値を格納するCTrackSetting</param>
    ''' <returns>設定結果のCTrackSetting</returns>
    ''' <remarks>内部でdestを直接変換しているため注意</remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, ByRef dest As DestParam.CTrackSetting) As DestParam.CTrackSetting
        ' dest is ByRef and the delegate's return value is passed back unchanged, so the caller
        ' sees the same result through either.
        Return ConvV41.CTrack.ConvertTrackSetting(source, dest)
    End Function

    ''' <summary>
    ''' CTypeCounterの中身を変換するメソッドです。
    ''' </summary>
    ''' <param name="source">変換元のCTypeCounter</param>
    ''' <param name="dest">設定値を格納するCTypeCounter</param>
    ''' <returns>設定結果のCTypeCounter</returns>
    ''' <remarks>内部でdestを直接変換しているため注意</remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As DestParam.CTypeCounter) As DestParam.CTypeCounter
        ' The parameter types here are the same SrcParam and DestParam CTypeCounter types that
        ' CUser converts, but this call goes through CTrack's delegate.
        Return ConvV41.CTrack.ConvertTypeCounter(source, dest)
    End Function

    ''' <summary>
    ''' CSizeCounterの中身を変換するメソッドです。
    ''' </summary>
    ''' <param name="source">変換元のCSizeCounter</param>
    ''' <param name="dest">設定値を格納するCSizeCounter</param>
    ''' <returns>設定結果のCSizeCounter</returns>
    ''' <remarks>内部でdestを直接変換しているため注意</remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As DestParam.CSizeCounter) As DestParam.CSizeCounter
        ' Same pattern as the type counter: the CSizeCounter types are shared with CUser, and only
        ' the delegate differs.
        Return ConvV41.CTrack.ConvertSizeCounter(source, dest)
    End Function

End Class
End Namespace
