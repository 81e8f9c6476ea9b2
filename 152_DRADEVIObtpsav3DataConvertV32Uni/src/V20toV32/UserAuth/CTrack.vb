' Converts track data (collections, single items, and the track-setting, type-counter and
' size-counter parameters) from the v2 data objects to the V32 objects by chaining three
' converters: V20toV23, then V23toV30, then V30toV32. Each method hands its v2 input to the
' V20toV23 converter and passes that result straight into the V23toV30 converter. It then gives
' the V30 result, together with the caller's destination if there is one, to the V30toV32
' converter. No state is kept between calls, and the V23 and V30 intermediates live only inside
' one call.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth

Namespace V20toV32.UserAuth
    ''' <summary>
    ''' Holds only Shared methods, and each one has the same name as the V30toV32 CTrack member it
    ''' finally calls, so callers holding v2 data use the same method names.
    ''' </summary>
    Public Class CTrack

        ''' <summary>Convert函数体</summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection

            ' The nested calls run from the inside out: V20toV23 turns the v2 collection into a
            ' V23 one, and V23toV30 then turns that into a V30 collection.
            Dim objTrack As DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
                V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            ' Only this last stage builds the V32 collection; the V23 and V30 collections are
            ' dropped once the call returns.
            Return V30toV32.UserAuth.CTrack.CreateCollection(objTrack)

        End Function

        ''' <summary>Convert函数体</summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                                        ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                                                        ByVal intStartIndex As Integer) As Integer

            '基类直接转换
            Dim objTrackList As DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
                V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            ' The V30 list is built exactly as in CreateCollection and then handed, with destList
            ' and intStartIndex, to the last stage, which does the move; the count it returns is
            ' passed back unchanged.
            Return V30toV32.UserAuth.CTrack.MoveCollection(objTrackList, destList, intStartIndex)

        End Function

        ''' <summary>Convert函数体</summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                                                     ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo) _
                                                     As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo

            ' The first two stages get Nothing as their destination, so neither is tied to a
            ' caller object; only the last stage receives the caller's dest.
            Dim objTrack As DataObjectV30.Device.UserAuth.CTrackInfo = _
            V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

            ' dest is ByVal in this method, so if the last stage substitutes another object the
            ' caller sees it only through the return value.
            Return V30toV32.UserAuth.CTrack.ConvertItem(objTrack, dest)

        End Function

        ''' <summary>Convert函数体</summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) _
                                                        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

            ' A track setting goes through the same three-stage chain, with Nothing passed as the
            ' destination for the V23 and V30 stages.
            Dim objTrackSetting As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = _
                V23toV30.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

            ' dest is ByRef here and is forwarded to the V32 stage along with the V30 setting;
            ' that stage's result is returned as it is.
            Return V30toV32.UserAuth.CTrack.ConvertTrackSetting(objTrackSetting, dest)

        End Function

        ''' <summary>Convert函数体</summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) _
                                                        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters follow the same chain of v2 to V23 to V30, and each intermediate stage
            ' is given Nothing for dest.
            Dim objTypeCounter As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
                V23toV30.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

            ' The final V30 to V32 step receives the caller's dest, and its result is returned
            ' unchanged.
            Return V30toV32.UserAuth.CTrack.ConvertTypeCounter(objTypeCounter, dest)

        End Function

        ''' <summary>Convert函数体</summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) _
                                                        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters use the identical chain, with Nothing as the destination for the V23
            ' and V30 stages.
            Dim objSizeCounter As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
                V23toV30.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

            ' The V30 size counter and the caller's dest go to the last stage, whose result is
            ' returned unchanged.
            Return V30toV32.UserAuth.CTrack.ConvertSizeCounter(objSizeCounter, dest)

        End Function

    End Class
End Namespace
