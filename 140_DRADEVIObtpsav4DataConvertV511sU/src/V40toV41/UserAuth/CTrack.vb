Option Strict On
Option Explicit On

Imports V40Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V41Device = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports V41UserAuth = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401.UserAuth

Namespace V40toV41.UserAuth
    Public Class CTrack

#Region " Function "

        ''' <summary>
        ''' 部門設定/機能制限設定一覧を作成する
        ''' </summary>
        ''' <param name="sourceList">設定取得値(部門設定 / 機能制限一覧)</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V40Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection

            ' This calls the V40-to-V401 converter, so the returned collection is the V401 type
            ' named in the signature.
            Return V41UserAuth.CTrack.CreateCollection(sourceList)

        End Function

#End Region

    End Class
End Namespace
