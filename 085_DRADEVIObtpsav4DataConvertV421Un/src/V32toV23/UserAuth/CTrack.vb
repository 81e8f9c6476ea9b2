' Converts user-authentication track data from the V32 object model down to V23 by chaining two
' existing converters. Each method first turns the V32 input into its V30 form with the V32toV30
' CTrack converter. It then hands that intermediate to the V30toV23 CTrack converter and returns
' the result. No state is kept between calls, and the V30 objects exist only inside each method.
' The methods cover collections, single track entries, track settings, and type and size counters.
Imports KmCommonModule
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Namespace V32toV23.UserAuth
Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DataObjectV23.Device.UserAuth.CTrackInfoCollection
        Dim cnvTmp As DataObjectV30.Device.UserAuth.CTrackInfoCollection
        cnvTmp = DataConvertV421.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)
        CreateCollection = DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(cnvTmp)
    End Function
    ''' <summary>
    ''' The whole source list is converted to a V30 collection first, so the move into destList
    ''' happens in one V30toV23 step starting at intStartIndex. Both the returned integer and any
    ''' replacement of destList through ByRef come from that step.
    ''' </summary>
    Public Shared Function MoveCollection( _
                ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                ByVal intStartIndex As Integer) As Integer

        Dim cnvTmp As DataObjectV30.Device.UserAuth.CTrackInfoCollection
        cnvTmp = DataConvertV421.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)
        MoveCollection = DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(cnvTmp, _
                                                                                                destList, _
                                                                                                intStartIndex)
    End Function
    ''' <summary>
    ''' dest is passed ByVal here, so if the V30toV23 step builds a new object, the caller's
    ''' variable is not updated and only the return value holds the result.
    ''' </summary>
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV32.Device.UserAuth.CTrackInfo, _
        ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo) As DataObjectV23.Device.UserAuth.CTrackInfo
        Dim cnvTmp As DataObjectV30.Device.UserAuth.CTrackInfo

        ' Nothing is given as the destination for the intermediate step, so the caller's dest
        ' reaches only the final V30toV23 conversion.
        cnvTmp = DataConvertV421.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        ConvertItem = DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(cnvTmp, dest)
    End Function

    Public Shared Function ConvertTrackSetting( _
        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

        Dim cnvTmp As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

        cnvTmp = V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        ConvertTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(cnvTmp, dest)
    End Function

    Public Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim cnvTmp As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        cnvTmp = V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        ConvertTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(cnvTmp, dest)

    End Function

    Public Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

        Dim cnvTmp As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        cnvTmp = V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        ConvertSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(cnvTmp, dest)
    End Function

End Class
End Namespace
