' Converts V23 track information to V40: the track-info collection, single track-info items, and
' their track setting, type counter and size counter parameters. Every method passes the data
' through a V30 intermediate. The DataConvertV41 V23-to-V30 converter always runs first, and the
' UnityToUnity.V30toV40 converter of the same name runs second. The V30 objects never leave the
' method, and the class keeps no state between calls.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV34 = DRADEVIO.bt.psa.v3.DataObjectV34
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataObjectCommon = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DataConvertV41 = DRADEVIO.bt.psa.v4.DataConvertV41
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V23toV40.UserAuth

    ''' --------------------------------------------------------------
    ''' <summary>
    ''' ユーザー認証設定のオブジェクトを変換するクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	[Administrator]	2011/03/24	V41 Create
    ''' </history>
    ''' --------------------------------------------------------------
    Public Class CTrack

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <remarks></remarks>
        ''' <history>
        '''     [Administrator]	2011/03/29	V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DataObjectV40.Device.UserAuth.CTrackInfoCollection

            Dim destList As DataObjectV40.Device.UserAuth.CTrackInfoCollection
            ' Holds the V30 list that connects the two stages. Its type must match both the output
            ' of stage one and the input of stage two.
            Dim retList As DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' Stage one converts the entire V23 collection to V30. This must happen before stage
            ' two, which accepts only V30 objects.
            retList = DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' Stage two builds the V40 collection, and this result is returned unchanged.
            destList = UnityToUnity.V30toV40.UserAuth.CTrack.CreateCollection(retList)
            Return destList
        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	[Administrator]	2011/03/29	V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' The whole source list is converted here, regardless of intStartIndex. The index is
            ' used only by the second stage, when the V30 entries are moved into destList.
            Dim retList As DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            ' The caller's ByRef destList and intStartIndex go only to the V30-to-V40
            ' MoveCollection, and its integer result is returned as is.
            Return UnityToUnity.V30toV40.UserAuth.CTrack.MoveCollection(retList, destList, intStartIndex)
        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/01/17	V40 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV40.Device.UserAuth.CTrackInfo) As DataObjectV40.Device.UserAuth.CTrackInfo

            ' Here dest is ByVal, unlike the other methods in this class, so a callee cannot
            ' replace the caller's variable. The returned item is the only way a new object
            ' reaches the caller. The inner call gets Nothing as its destination.
            Return UnityToUnity.V30toV40.UserAuth.CTrack.ConvertItem(DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)

        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先（戻り値）</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/01/19	V40 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) _
            As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting

            ' The track setting is converted to V30 with no destination. That result and the
            ' caller's dest then go to the V30-to-V40 step, which decides the return value.
            Return UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTrackSetting( _
                DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)

        End Function


        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先（戻り値）</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/01/19	V40 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) _
            As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

            ' The type counter follows the same order. The inner V23-to-V30 call receives Nothing,
            ' and the outer call receives the V30 counter and the caller's dest.
            Return UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTypeCounter( _
                DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)

        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先（戻り値）</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/01/19	V40 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) _
            As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

            ' The size counter is handled like the type counter. Only the outer V30-to-V40 call
            ' sees dest, and its result is returned.
            Return UnityToUnity.V30toV40.UserAuth.CTrack.ConvertSizeCounter( _
                DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
