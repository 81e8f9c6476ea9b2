' Converts V2 track data (CTrackInfo collections, single items and three parameter kinds) into
' V4.1 data objects. Each method forwards its arguments unchanged to the same-named method of
' DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack and returns that result. No state is kept
' between calls, so the methods can be called in any order.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports V4DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V2DataObject = DRADEVIO.bt.psa.v2.DataObject


Namespace V20toV41.UserAuth
    ''' <summary>
    ''' CTrack構造体変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' Builds a new V4.1 collection from the V2 list; how empty, null or duplicate entries are
        ''' treated is left to the forwarded call.
        ''' </summary>
        Public Shared Function CreateCollection( _
             ByVal sourceList As V2DataObject.Device.UserAuth.CTrackInfoCollection) _
             As CTrackInfoCollection

            Dim v4Collection As CTrackInfoCollection = DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.CreateCollection(sourceList)
            Return v4Collection

        End Function

        ''' <summary>
        ''' destList is ByRef and passed straight on, so if the forwarded call assigns a new
        ''' collection to it, the caller's variable holds that new collection afterwards;
        ''' intStartIndex is passed as given.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V2DataObject.Device.UserAuth.CTrackInfoCollection, _
                                       ByRef destList As V4DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                                       ByVal intStartIndex As Integer) As Integer

            ' The Integer is returned exactly as the forwarded MoveCollection produced it.
            Dim intResult As Integer = DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
            Return intResult

        End Function

        ''' <summary>
        ''' Unlike the parameter converters below, dest is taken ByVal here, so an object the callee
        ''' assigns to dest reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V2DataObject.Device.UserAuth.CTrackInfo, _
                                    ByVal dest As V4DataObjectV41.Device.UserAuth.CTrackInfo) _
                                    As V4DataObjectV41.Device.UserAuth.CTrackInfo

            Dim result As V4DataObjectV41.Device.UserAuth.CTrackInfo = DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.ConvertItem(source, dest)
            Return result

        End Function

        ''' <summary>
        ''' dest is ByRef and forwarded as is, so if the forwarded call rebinds it, the caller's
        ''' variable is rebound too, in addition to the returned object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V2DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                            ByRef dest As V4DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) As V4DataObjectV41.Device.UserAuth.Parameter.CTrackSetting

            Dim result As V4DataObjectV41.Device.UserAuth.Parameter.CTrackSetting = DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)
            Return result

        End Function


        ''' <summary>
        ''' Same ByRef pass-through as ConvertTrackSetting, applied to the type counter parameter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V2DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As V4DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As V4DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

            Dim result As V4DataObjectV41.Device.UserAuth.Parameter.CTypeCounter = DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)
            Return result

        End Function

        ''' <summary>
        ''' Same ByRef pass-through, applied to the size counter parameter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V2DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As V4DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As V4DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

            Dim result As V4DataObjectV41.Device.UserAuth.Parameter.CSizeCounter = DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)
            Return result

        End Function

    End Class

End Namespace
