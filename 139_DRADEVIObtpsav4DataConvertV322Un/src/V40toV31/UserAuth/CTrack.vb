' Converts CTrack data from the v4.0 UserAuth model to v3.1. CreateCollection and MoveCollection
' work on a CTrackInfoCollection, ConvertItem works on a single CTrackInfo, and the remaining
' methods convert the CTrackSetting, CTypeCounter and CSizeCounter parameters. Every method
' forwards to the same-named DataConvertV40 V40toV31 UserAuth CTrack method and returns its result
' unchanged. No state is kept, so any sequencing between the collection methods is governed by the
' delegate and the caller.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40
Namespace V40toV31.UserAuth
    ''' <summary>
    ''' Every member is Shared, and each result comes from the delegate with no extra checks, so
    ''' Nothing or empty input gets the delegate's own handling.
    ''' </summary>
    Public Class CTrack

#Region "Methods"

        ''' <summary> 出力先のコレクションクラスを作成 。CTrackInfoCollection </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection) As DataObjectV31.Device.UserAuth.CTrackInfoCollection

            ' 出力先を作成
            Dim destList As DataObjectV31.Device.UserAuth.CTrackInfoCollection = DataConvertV40.UnityToUnity.V40toV31.UserAuth.CTrack.CreateCollection(sourceList)

            ' 作成したコレクションを返す
            Return destList

        End Function

        ''' <summary> コレクションに要素を指定された配列から取得し追加します </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' destList goes through ByRef, so a collection the delegate assigns replaces the
            ' caller's variable, and the returned index is the delegate's value with no
            ' adjustment.
            Dim intItemIndex As Integer = DataConvertV40.UnityToUnity.V40toV31.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

            ' 次のインデックス番号を返す
            Return intItemIndex

        End Function

        ''' <summary> 部門情報の変換 </summary>
        ''' <param name="source">変換元の値</param>
        ''' <param name="dest">変換後の値</param>
        ''' <returns>変換後のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV31.Device.UserAuth.CTrackInfo) As DataObjectV31.Device.UserAuth.CTrackInfo

            ' Unlike the other methods here, dest is declared ByVal, so if the delegate reassigns
            ' dest, only this local copy changes and the caller's variable keeps its original
            ' object; callers should use the returned CTrackInfo.
            Dim result As DataObjectV31.Device.UserAuth.CTrackInfo = DataConvertV40.UnityToUnity.V40toV31.UserAuth.CTrack.ConvertItem(source, dest)

            ' 作成した出力先を返す
            Return result

        End Function

#Region "オーバーロード"

        ''' <summary>
        ''' Both parameters pass through as given, and the ByRef v3.1 argument lets an object the
        ''' delegate assigns reach the caller.
        ''' </summary>
        Public Shared Overloads Function ConvertTrackSetting(ByVal objV40TrackSetting As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef objV31TrackSetting As DataObjectV31.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV31.Device.UserAuth.Parameter.CTrackSetting

            Dim result As DataObjectV31.Device.UserAuth.Parameter.CTrackSetting = DataConvertV40.UnityToUnity.V40toV31.UserAuth.CTrack.ConvertTrackSetting(objV40TrackSetting, objV31TrackSetting)

            Return result

        End Function

        ''' <summary>
        ''' The v3.1 counter is ByRef, so the caller's variable and the returned value both reflect
        ''' any object the delegate assigns.
        ''' </summary>
        Public Shared Overloads Function ConvertTypeCounter(ByVal objV40TrackTypeCounter As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef objV31TrackTypeCounter As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter

            Dim result As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter = DataConvertV40.UnityToUnity.V40toV31.UserAuth.CTrack.ConvertTypeCounter(objV40TrackTypeCounter, objV31TrackTypeCounter)

            Return result

        End Function

        ''' <summary>
        ''' The size counter is handled like the type counter above: a ByRef pass-through, with the
        ''' delegate's result returned as given.
        ''' </summary>
        Public Shared Overloads Function ConvertSizeCounter(ByVal objV40TrackSizeCounter As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef objV31TrackSizeCounter As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter

            Dim result As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter = DataConvertV40.UnityToUnity.V40toV31.UserAuth.CTrack.ConvertSizeCounter(objV40TrackSizeCounter, objV31TrackSizeCounter)

            Return result

        End Function

#End Region

#End Region

    End Class
End Namespace
