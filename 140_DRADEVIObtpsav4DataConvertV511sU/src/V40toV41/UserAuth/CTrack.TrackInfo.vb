' Converts user-auth track data from the V40 object model to the V41 model by passing every call
' to the method of the same name on DataConvertV41.UnityToUnity.V40toV41.UserAuth.CTrack. Each
' result here is whatever that method returns. The methods share no state and need no call order;
' they only fix the V40 and V41 parameter types for the collection, item, track-setting and
' counter conversions.
Namespace V40toV41.UserAuth
    Partial Public Class CTrack

#Region "CollectionÇÃïœä∑"
        ''' <summary>
        ''' CollectionÇÃîΩòa
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The count returned by the delegated MoveCollection is handed back unchanged, and
            ' intStartIndex is passed on as given.
            Return DataConvertV41.UnityToUnity.V40toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CTrackInfo ÇÃïœä∑
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CTrackInfo _
                                  , ByVal dest As DataObjectV41.Device.UserAuth.CTrackInfo) As DataObjectV41.Device.UserAuth.CTrackInfo
            ' dest is ByVal in this wrapper, so the caller's own variable is never replaced even
            ' if the delegated method builds a new object; callers must use the returned item.
            Return DataConvertV41.UnityToUnity.V40toV41.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' CTrackSetting ÇÃïœä∑
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting _
                                                       , ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting
            ' source and dest go straight through to the delegated converter, and its returned
            ' setting is the result.
            Return DataConvertV41.UnityToUnity.V40toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

#End Region

#Region "CTypeCounter ÇÃïœä∑(V4.0+)"
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter _
                                                     , ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            ' The counter conversion is the delegated method's result, with dest passed on as this
            ' method received it.
            Return DataConvertV41.UnityToUnity.V40toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function
#End Region

#Region "CSizeCounter ÇÃïœä∑(V4.0+)"
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter _
                                                     , ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter follows the same pass-through as the type counter above.
            Return DataConvertV41.UnityToUnity.V40toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
#End Region


    End Class
End Namespace
