' Forwards the building of a V41 track-info collection from a V40 one to the same-named class
' reached through the V41UserAuth alias, keeping no state.
Option Strict On
Option Explicit On

Imports V40Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V41Device = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports V41UserAuth = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.UserAuth

Namespace V40toV41.UserAuth
    Partial Public Class CTrack

#Region " Function "

        ''' <summary>
        ''' 部門設定/機能制限設定一覧を作成する
        ''' </summary>
        ''' <param name="sourceList">設定取得値(部門設定 / 機能制限一覧)</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V40Device.UserAuth.CTrackInfoCollection) As V41Device.UserAuth.CTrackInfoCollection

            ' Returns the called method's new collection unchanged.
            Return V41UserAuth.CTrack.CreateCollection(sourceList)

        End Function

#End Region

    End Class
End Namespace
