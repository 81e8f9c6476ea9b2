' Exposes the V23 to V30 track converters under this assembly's namespace. It covers track
' collections, single track entries, track settings, and type and size counters. Each method hands
' its arguments unchanged to the same-named method of the v3 library's V23toV30.UserAuth.CTrack
' and returns that result, so all conversion rules live in the library.
Imports v2 = DRADEVIO.bt.psa.v2
Imports v3 = DRADEVIO.bt.psa.v3

Namespace V23toV30.UserAuth
#Region " CTrack "

    ''' <summary>
    ''' CTrackクラスコンバータクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' 指定されたCTrackInfoCollectionオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>指定されたCTrackInfoCollectionオブジェクトのコピーを作成します</remarks>
        Public Shared Function CreateCollection _
                            (ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection _
                             ) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' Builds a new V30 collection from the V23 list; an empty or null list is handled by
            ' the library.
            CreateCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' 指定されたCTrackInfoCollectionを別のオブジェクトに移動する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks>指定されたCTrackInfoCollectionを別のオブジェクトに移動する</remarks>
        Public Shared Function MoveCollection _
                            (ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection,
                             ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection,
                             ByVal intStartIndex As Integer _
                             ) As Integer
            ' destList is received ByRef and forwarded; the returned integer comes unchanged from
            ' the library's MoveCollection.
            MoveCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 指定されたCTrackInfoオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>指定されたCTrackInfoオブジェクトのコピーを作成します</remarks>
        Public Shared Function ConvertItem _
                            (ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo,
                             ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo _
                             ) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' Unlike the other members, dest is taken ByVal here, so if the callee replaces the
            ' reference the caller does not see it; callers should use the returned object.
            ConvertItem = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 指定されたCTrackSettingオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>指定されたCTrackSettingオブジェクトのコピーを作成します</remarks>
        Public Shared Function ConvertTrackSetting _
        (ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
         ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting _
         ) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' Track settings are converted by the library with the caller's ByRef dest.
            ConvertTrackSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function

        ''' <summary>
        ''' 指定されたCTypeCounterオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>指定されたCTypeCounterオブジェクトのコピーを作成します</remarks>
        Public Shared Function ConvertTypeCounter _
        (ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
         ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _
         ) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Type-counter conversion passes straight through with no local handling.
            ConvertTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' 指定されたCSizeCounterオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>指定されたCSizeCounterオブジェクトのコピーを作成します</remarks>
        Public Shared Function ConvertSizeCounter _
        (ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
         ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _
         ) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Size-counter conversion passes straight through, like the type counter above.
            ConvertSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function

    End Class

#End Region

End Namespace
