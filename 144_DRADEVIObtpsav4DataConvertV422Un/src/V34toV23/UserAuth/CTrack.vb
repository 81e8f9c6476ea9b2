' Converts the version 3.4 user-authentication track data to version 2.3 in two steps: each method
' first converts to the version 3.0 objects with the V34toV30 converter, then hands that result to
' the V30toV23 converter. No state is kept between calls, and the order is fixed: the final step
' always works on the intermediate version 3.0 form, never on the version 3.4 input.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V34DO = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports V30DO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V23DO = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V34MidConvert = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV30.UserAuth.CTrack
Imports V30LastConvert = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack

Namespace V34toV23.UserAuth
    ''' <summary>
    ''' 変換クラス
    ''' </summary>
    Public Class CTrack
        Shared Function CreateCollection(ByVal sourceList As V34DO.CTrackInfoCollection) As V23DO.CTrackInfoCollection
            Dim v30TrackInfo As V30DO.CTrackInfoCollection = V34MidConvert.CreateCollection(sourceList)
            Return V30LastConvert.CreateCollection(v30TrackInfo)
        End Function

        ''' <summary>
        ''' A fresh version 3.0 collection is built first. Only the final step writes into destList
        ''' from intStartIndex, and its return value is passed back unchanged.
        ''' </summary>
        Shared Function MoveCollection(ByVal sourceList As V34DO.CTrackInfoCollection, ByRef destList As V23DO.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim v30TrackInfo As V30DO.CTrackInfoCollection = V34MidConvert.CreateCollection(sourceList)
            Return V30LastConvert.MoveCollection(v30TrackInfo, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Nothing is passed as the intermediate destination, so the caller's dest only reaches the
        ''' final step. Because dest is ByVal here, a replacement object created by that step
        ''' reaches the caller only through the return value.
        ''' </summary>
        Shared Function ConvertItem(ByVal source As V34DO.CTrackInfo, ByVal dest As CTrackInfo) As V23DO.CTrackInfo
            Dim v30TrackInfo As V30DO.CTrackInfo = V34MidConvert.ConvertItem(source, Nothing)
            Return V30LastConvert.ConvertItem(v30TrackInfo, dest)
        End Function

        ''' <summary>
        ''' Unlike ConvertItem, dest is ByRef, so an object the final step assigns to dest also
        ''' replaces the caller's variable.
        ''' </summary>
        Shared Function ConvertTrackSetting(ByVal source As V34DO.Parameter.CTrackSetting, _
                ByRef dest As V23DO.Parameter.CTrackSetting) As V23DO.Parameter.CTrackSetting
            Dim v30Setting As V30DO.Parameter.CTrackSetting = V34MidConvert.ConvertTrackSetting(source, Nothing)
            Return V30LastConvert.ConvertTrackSetting(v30Setting, dest)
        End Function

        Shared Function ConvertTypeCounter(ByVal source As V34DO.Parameter.CTypeCounter, _
                ByRef dest As V23DO.Parameter.CTypeCounter) As V23DO.Parameter.CTypeCounter
            Dim v30Setting As V30DO.Parameter.CTypeCounter = V34MidConvert.ConvertTypeCounter(source, Nothing)
            Return V30LastConvert.ConvertTypeCounter(v30Setting, dest)
        End Function

        Shared Function ConvertSizeCounter(ByVal source As V34DO.Parameter.CSizeCounter, _
                ByRef dest As V23DO.Parameter.CSizeCounter) As V23DO.Parameter.CSizeCounter
            Dim v30Setting As V30DO.Parameter.CSizeCounter = V34MidConvert.ConvertSizeCounter(source, Nothing)
            Return V30LastConvert.ConvertSizeCounter(v30Setting, dest)
        End Function
    End Class
End Namespace
