' Converts personal-authentication track data (collections, single entries, the track setting,
' type counters and size counters) from the V32 object model down to V20. It does not map any
' fields itself; it chains existing converters instead. Each method runs the source through the
' V32toV30 and V30toV23 converters of DataConvertV422, then hands the V23 result to the V23toV20
' converter of DataConvertV23. Every intermediate hop that takes a destination is given Nothing,
' so a destination object supplied by the caller is touched only by the final V23-to-V20 step. No
' state is kept between calls, and every member is Shared.
Imports DataObjectV32=DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV30=DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23=DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV20=DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV422=DRADEVIO.bt.psa.v4.DataConvertV422
Imports DataConvertV23=DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V32toV20.UserAuth
''' <summary>
''' Holds only Shared conversion methods, so callers never need an instance to use them.
''' </summary>
Public Class CTrack


    ''' <summary>
    ''' Builds the returned V20 collection in three steps: the whole V32 list becomes a V30
    ''' collection, that becomes a V23 collection, and the V23toV20 CreateCollection produces the
    ''' result. The local named v30list actually holds the V23 stage.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DataObjectV20.Device.UserAuth.CTrackInfoCollection
        '１．V30の構造に変換する
        Dim v30list As DataObjectV23.Device.UserAuth.CTrackInfoCollection = _
                        DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
                            DataConvertV422.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList))
        '２．V20の構造に変換する
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(v30list)
    End Function

    ''' <summary>
    ''' The entire source is converted to V23 before the start index plays any part, so the
    ''' intermediate collections cover every source entry. Only the final V23toV20 MoveCollection
    ''' sees destList and intStartIndex, and its Integer result is returned unchanged. Because
    ''' destList is ByRef, anything that final call assigns to it reaches the caller.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                                    ByRef destList As DataObjectV20.Device.UserAuth.CTrackInfoCollection, _
                                    ByVal intStartIndex As Integer) As Integer

        '１．V30の構造に変換する
        Dim t30list As DataObjectV23.Device.UserAuth.CTrackInfoCollection = _
            DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
             DataConvertV422.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList))

        '２．V20の構造に変換する
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(t30list, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' The item converters are chained with Nothing as each intermediate destination, and only then
    ''' is dest filled by the V23toV20 ConvertItem. dest is ByVal here, unlike the setting and
    ''' counter methods below. So if a new object is created inside the final call, it does not
    ''' replace the caller's variable, and the caller must use the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CTrackInfo, _
                                     ByVal dest As DataObjectV20.Device.UserAuth.CTrackInfo) As DataObjectV20.Device.UserAuth.CTrackInfo

        '１．V30の構造に変換する
        Dim V30Item As DataObjectV23.Device.UserAuth.CTrackInfo = _
            DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
            DataConvertV422.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
        '２．V20の構造に変換する
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(V30Item, dest)

    End Function


    ''' <summary>
    ''' 個人認証設定
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CTrackSetting) _
            As DataObjectV20.Device.UserAuth.Parameter.CTrackSetting

        '１．V30の構造に変換する
        Dim V30TrackSetting As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = _
            DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
            DataConvertV422.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
        '２．V20の構造に変換する
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(V30TrackSetting, dest)

    End Function

    ''' <summary>
    ''' 種別カウンタ情報
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter) _
            As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter

        '１．V30の構造に変換する
        Dim V30TypeCounter As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = _
            DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
            DataConvertV422.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
        '２．V20の構造に変換する
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(V30TypeCounter, dest)

    End Function

    ''' <summary>
    ''' サイズ別カウンタ情報
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter) _
            As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter


        '１．V30の構造に変換する
        Dim V30SizeCounter As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = _
        DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
        DataConvertV422.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
        '２．V20の構造に変換する
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(V30SizeCounter, dest)

    End Function

End Class
End Namespace
