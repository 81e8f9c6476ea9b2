' Converts CTrack user-auth data from the V23 layout to the V32 layout by chaining two existing
' converters. Each method first runs the V23-to-V30 converter of the same name and keeps its
' output in a V30 temporary. It then passes that temporary to the matching V30-to-V32 converter
' and returns that converter's result unchanged. The class holds no state, so its methods can be
' called in any order. The caller's destination object or list is handed only to the second step.
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV32.UserAuth
    ''' <summary>
    ''' ユーザー認証サービスのバージョン変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' Builds a new V32 collection in two steps. The V23 list becomes a V30 collection first,
        ''' and that collection is then built into V32. Nothing from sourceList reaches the V32 side
        ''' except through the V30 copy.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V23.Device.UserAuth.CTrackInfoCollection) _
        As CTrackInfoCollection

            ' V23⇒V30
            Dim V30Temp As DataObjectV30.Device.UserAuth.CTrackInfoCollection = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            ' V30⇒V32
            Return V30toV32.UserAuth.CTrack.CreateCollection(V30Temp)

        End Function

        ''' <summary>
        ''' The whole source list is converted to a fresh V30 collection before anything is written
        ''' into destList. intStartIndex and destList are passed straight on to the V30-to-V32 move,
        ''' and its return value comes back to the caller untouched.
        ''' </summary>
        Public Shared Function MoveCollection( _
         ByVal sourceList As V23.Device.UserAuth.CTrackInfoCollection _
        , ByRef destList As CTrackInfoCollection _
        , ByVal intStartIndex As Int32 _
        ) As Int32

            ' V23⇒V30
            Dim V30Temp As DataObjectV30.Device.UserAuth.CTrackInfoCollection = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            ' V30⇒V32
            Return V30toV32.UserAuth.CTrack.MoveCollection(V30Temp, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' The first step gets Nothing as its destination, so the caller's dest is used only in the
        ''' second step. Because dest is ByVal in this method, a replacement object picked further
        ''' down never reaches the caller's variable, so callers should rely on the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V23.Device.UserAuth.CTrackInfo _
                                               , ByVal dest As CTrackInfo) As CTrackInfo

            ' V23⇒V30
            Dim V30Temp As DataObjectV30.Device.UserAuth.CTrackInfo = V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            ' V30⇒V32
            Return V30toV32.UserAuth.CTrack.ConvertItem(V30Temp, dest)

        End Function

        ''' <summary>
        ''' トラック設定情報変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As V23.Device.UserAuth.Parameter.CTrackSetting _
                                               , ByRef dest As CTrackSetting) As CTrackSetting

            ' Track settings take the same two-step path. The V30 intermediate is built with no
            ' destination of its own, and the ByRef dest is forwarded only to the V30-to-V32
            ' conversion.
            Dim _temp1 As V23.Device.UserAuth.Parameter.CTrackSetting = source

            ' V23⇒V30
            Dim V30Temp As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = _
                    V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            ' V30⇒V32
            Return V30toV32.UserAuth.CTrack.ConvertTrackSetting(V30Temp, dest)

        End Function

        ''' <summary>
        ''' カウンタ情報変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V23.Device.UserAuth.Parameter.CTypeCounter _
                                               , ByRef dest As CTypeCounter) As CTypeCounter

            ' The type counter goes V23 to V30 with a Nothing destination, then V30 to V32 into
            ' the caller's dest, and that step's result is returned.
            Dim _temp1 As V23.Device.UserAuth.Parameter.CTypeCounter = source

            ' V23⇒V30
            Dim V30Temp As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            ' V30⇒V32
            Return V30toV32.UserAuth.CTrack.ConvertTypeCounter(V30Temp, dest)

        End Function

        ''' <summary>
        ''' カウンタ情報変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V23.Device.UserAuth.Parameter.CSizeCounter _
                                               , ByRef dest As CSizeCounter) As CSizeCounter

            ' Mirrors ConvertTypeCounter for size counters. Only the V30-to-V32 step sees dest,
            ' and its result is returned as is.
            Dim _temp1 As V23.Device.UserAuth.Parameter.CSizeCounter = source

            ' V23⇒V30
            Dim V30Temp As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            ' V30⇒V32
            Return V30toV32.UserAuth.CTrack.ConvertSizeCounter(V30Temp, dest)

        End Function

    End Class

End Namespace
