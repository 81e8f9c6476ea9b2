' Forwards the V40-to-V401 conversion of track records, their collections, track settings, and
' type and size counters. Each shared method passes its arguments unchanged to the same-named
' method of the CTrack class reached through the V401UserAuth alias and returns that method's
' result. No state is stored between calls, so the methods can be used in any order. A caller
' converting a list can either build a new collection in one step or copy into an existing one
' from a start index.
Option Strict On
Option Explicit On

Imports V40Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V401Device = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports V401UserAuth = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401.UserAuth

Namespace V40toV401.UserAuth
    Public Class CTrack

#Region " Function "

        ''' <summary>
        ''' 部門設定/機能制限設定一覧を作成する
        ''' </summary>
        ''' <param name="sourceList">設定取得値(部門設定 / 機能制限一覧)</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V40Device.UserAuth.CTrackInfoCollection) As V401Device.UserAuth.CTrackInfoCollection

            ' Builds the whole V401 collection from the V40 one in one call; the collection
            ' returned is the one the called method creates.
            Return V401UserAuth.CTrack.CreateCollection(sourceList)

        End Function


        ''' <summary>
        ''' リストオブジェクトのコピー
        ''' </summary>
        ''' <param name="sourceList">コピー元ListObject</param>
        ''' <param name="destList">コピー先ListObject</param>
        ''' <param name="intStartIndex">開始位置INDEX</param>
        ''' <returns>コピー後のListObjectの数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As V40Device.UserAuth.CTrackInfoCollection, ByRef destList As V401Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Copies into an existing destList starting at intStartIndex, both passed unchanged.
            ' The Integer result comes straight from the called method. Because destList is ByRef,
            ' the caller's list variable follows any replacement made through it.
            Return V401UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' オブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V40Device.UserAuth.CTrackInfo, ByVal dest As V401Device.UserAuth.CTrackInfo) As V401Device.UserAuth.CTrackInfo

            ' dest is ByVal here, unlike in the setting and counter methods, so this call cannot
            ' reassign the caller's variable; take the result from the return value.
            Return V401UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        '**************************************************
        ' オブジェクトの変換
        '**************************************************
        Public Shared Function ConvertTrackSetting(ByVal source As V40Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V401Device.UserAuth.Parameter.CTrackSetting) As V401Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so any replacement made through it by the called method reaches the
            ' caller.
            Return V401UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function


        '**************************************************
        ' オブジェクトの変換
        '**************************************************
        Public Shared Function ConvertTypeCounter(ByVal source As V40Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V401Device.UserAuth.Parameter.CTypeCounter) As V401Device.UserAuth.Parameter.CTypeCounter

            ' CUser also exposes a ConvertTypeCounter for these same parameter types; this one
            ' routes through CTrack's converter instead.
            Return V401UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' オブジェクトの変換
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V40Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V401Device.UserAuth.Parameter.CSizeCounter) As V401Device.UserAuth.Parameter.CSizeCounter

            ' This one routes through CTrack's size-counter converter, not the one of the same
            ' signature in CUser.
            Return V401UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function

#End Region

    End Class
End Namespace
