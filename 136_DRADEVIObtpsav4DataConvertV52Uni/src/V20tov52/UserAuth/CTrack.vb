Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter

Namespace V20tov52.UserAuth
    ''' <summary>
    ''' ユーザー認証関連
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' コレクションを作るだけ。
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            'V2.0→V3.0公開の変換 
            Dim wDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            'V3.0→V4.0公開の変換
            Return DataConvertV52.UnityToUnity.V30tov52.UserAuth.CTrack.CreateCollection(wDestV30)
        End Function 'CreateCollection

        ''' <summary>
        ''' コレクションを変換してコピー
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            'V2.0→V3.0公開の変換 
            Dim wDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            'V3.0→V4.0公開の変換
            Return DataConvertV52.UnityToUnity.V30tov52.UserAuth.CTrack.MoveCollection(wDestV30, destList, intStartIndex)
        End Function 'MoveCollection


        ''' <summary>
        ''' 履歴情報1個分変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            'V2.0→V3.0公開の変換
            Dim wDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

            'V3.0→V4.0公開の変換
            Return DataConvertV52.UnityToUnity.V30tov52.UserAuth.CTrack.ConvertItem(wDestV30, dest)

        End Function

        ''' <summary>
        ''' トラック設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting

            'V2.0→V2.3公開の変換
            Dim wDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            'V2.3→V3.0公開の変換
            Dim wDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(wDestV23, Nothing)

            'V3.0→V4.0公開の変換
            Return DataConvertV52.UnityToUnity.V30tov52.UserAuth.CTrack.ConvertTrackSetting(wDestV30, dest)

        End Function 'ConvertTrackSetting

        ''' <summary>
        ''' タイプ別統計情報
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

            'V2.0→V2.3公開の変換
            Dim wDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            'V2.3→V3.0公開の変換
            Dim wDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(wDestV23, Nothing)

            'V3.0→V4.0公開の変換
            Return DataConvertV52.UnityToUnity.V30tov52.UserAuth.CTrack.ConvertTypeCounter(wDestV30, dest)

        End Function 'ConvertTypeCounter

        ''' <summary>
        ''' サイズ別統計情報
        ''' </summary>
        ''' <param name="source">変換前カウント情報</param>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

            'V2.0→V2.3公開の変換
            Dim wDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            'V2.3→V3.0公開の変換
            Dim wDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(wDestV23, Nothing)

            'V3.0→V5.0公開の変換
            Return DataConvertV52.UnityToUnity.V30tov52.UserAuth.CTrack.ConvertSizeCounter(wDestV30, dest)

        End Function 'ConvertSizeCounter

    End Class 'CTrack

End Namespace
