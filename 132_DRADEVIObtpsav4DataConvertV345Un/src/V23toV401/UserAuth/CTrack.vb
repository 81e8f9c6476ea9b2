Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV401.UserAuth

#Region "CTrack"

    ''' <summary>
    ''' Tracking accounts target V401 rather than V40, and this class sits in the V23toV401
    ''' namespace. Every method converts V23 to V30 first, then uses the V30toV401 converter.
    ''' </summary>
    Public Class CTrack

#Region "Create Collection"
        ''' <summary>
        ''' The whole source list becomes a V30 collection first. The V401 collection is then built
        ''' from that intermediate list.
        ''' </summary>
        Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection _
                                          ) As DataObjectV401.Device.UserAuth.CTrackInfoCollection

            ' V401 will convert from V30 data
            Dim listV30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            ' Convert to V401
            Dim listV40 As DataObjectV401.Device.UserAuth.CTrackInfoCollection = V30toV401.UserAuth.CTrack.CreateCollection(listV30)

            ' Despite its name, listV40 holds the V401 collection.
            Return listV40

        End Function
#End Region


#Region "Move Collection"
        ''' <summary>
        ''' Writes the converted accounts into the caller's destList starting at intStartIndex. The
        ''' whole source is converted to V30 before the move.
        ''' </summary>
        Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                               ByRef destList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
                               ByVal intStartIndex As Integer) As Integer

            ' V401 will convert from V30 data
            Dim listV30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            ' The index returned is the one reported by the V30-to-V401 move, unchanged.
            Return V30toV401.UserAuth.CTrack.MoveCollection(listV30, destList, intStartIndex)

        End Function
#End Region


#Region "Convert CTrackInfo"
        ''' <summary>
        ''' Convert CTrackInfo V23 to V401
        ''' </summary>
        ''' <param name="source">CTrackInfo V23</param>
        ''' <param name="dest">CTrackInfo V401</param>
        ''' <returns>CTrackInfo V401</returns>
        ''' <remarks></remarks>
        Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo, _
                          ByVal dest As DataObjectV401.Device.UserAuth.CTrackInfo) As DataObjectV401.Device.UserAuth.CTrackInfo

            ' V401 will convert from V30 data
            Dim trackV30 As DataObjectV30.Device.UserAuth.CTrackInfo = V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            ' Convert to V401
            Return V30toV401.UserAuth.CTrack.ConvertItem(trackV30, dest)

        End Function
#End Region


#Region "Convert Track Setting"
        ''' <summary>
        ''' Convert CTrackSetting V23 to V401
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest">CTrackSetting V401</param>
        ''' <returns>CTrackSetting V401</returns>
        ''' <remarks></remarks>
        Shared Function ConvertTrackSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                            ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting

            ' Convert V23 to V30
            Dim v30Data As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            ' Convert v30 to v401
            Return V30toV401.UserAuth.CTrack.ConvertTrackSetting(v30Data, dest)

        End Function
#End Region


#Region "Convert Type Counter"
        ''' <summary>
        ''' Convert CTypeCounter V23 to V401
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest">CTypeCounter V401</param>
        ''' <returns>CTypeCounter V401</returns>
        ''' <remarks></remarks>
        Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter

            ' Convert V23 to V30
            Dim v30Data As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            ' Convert v30 to v401
            Return V30toV401.UserAuth.CTrack.ConvertTypeCounter(v30Data, dest)

        End Function
#End Region


#Region "Convert Size Counter"
        ''' <summary>
        ''' Convert CSizeCounter V23 to V401
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest">CSizeCounter V401</param>
        ''' <returns>CSizeCounter V401</returns>
        ''' <remarks></remarks>
        Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                           ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

            ' Convert V23 to V30
            Dim v30Data As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            ' The V30 size counter is built without a dest, so only the V401 step is tied to the
            ' caller's dest.
            Return V30toV401.UserAuth.CTrack.ConvertSizeCounter(v30Data, dest)

        End Function
#End Region

    End Class
#End Region
End Namespace
