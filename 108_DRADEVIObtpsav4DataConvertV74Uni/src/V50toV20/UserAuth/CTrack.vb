' Converts v4 (V50) track records, and their counter and setting parameters, to the v2 (V20) model
' by nesting the V50toV30, V30toV23 and V23toV20 converters, innermost first. Each method returns
' whatever the final V23toV20 call returns. The intermediate V30 and V23 objects exist only as
' arguments passed between the hops. Items and parameters use Nothing as the intermediate
' destination, so only the caller's dest is handed to the last stage.
Namespace V50toV20.UserAuth

    Public Class CTrack

#Region "Property"

        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection( _
                V30toV23.UserAuth.CTrack.CreateCollection( _
                V50toV30.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' Builds an intermediate V23 collection with the two CreateCollection stages, then lets
        ''' V23toV20 MoveCollection place it into destList starting at intStartIndex; the returned
        ''' Integer is whatever that call reports.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection( _
                V30toV23.UserAuth.CTrack.CreateCollection( _
                V50toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is passed ByVal here, unlike in the parameter converters below, so a replacement
        ''' object the last stage assigns to it never reaches the caller's variable; treat the
        ''' returned object as the result.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem( _
                V30toV23.UserAuth.CTrack.ConvertItem( _
                V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting( _
                V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
                V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter( _
                V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
                V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter( _
                V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
                V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

#End Region
    End Class

End Namespace
