' Converts v2 plugin tracking data (track info collections, single track entries, track settings
' and type and size counters) to V30 data objects. Every method runs the same two-stage chain. The
' V20-to-V23 converter builds an intermediate V23 object, and the V23-to-V30 converter under
' DataConvertV63 turns it into the V30 form. Any destination or start index from the caller is
' handed over only at that second stage. No state is kept between calls.
Imports plugin = DRADEVIO.bt.psa.v2.DataObject
Imports dataObjV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports dataObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV30.UserAuth
    Public Class CTrack
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Builds a new V30 collection from the source list; the intermediate V23 collection lives
        ''' only for the length of this call.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As plugin.Device.UserAuth.CTrackInfoCollection) As dataObjV30.Device.UserAuth.CTrackInfoCollection

            Dim objDataPreV30 As DataObjV23.Device.UserAuth.CTrackInfoCollection
            objDataPreV30 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return DataConvertV63.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(objDataPreV30)
        End Function

        ''' <summary>
        ''' The whole source list is first converted into a fresh V23 collection with
        ''' CreateCollection, so the second stage's MoveCollection never sees the v2 objects.
        ''' destList and intStartIndex go through untouched, and the Integer result is whatever that
        ''' stage returns.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As plugin.Device.UserAuth.CTrackInfoCollection, ByRef destList As dataObjV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim objDataPreV30 As DataObjV23.Device.UserAuth.CTrackInfoCollection
            objDataPreV30 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)

            MoveCollection = DataConvertV63.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(objDataPreV30, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the setting and counter converters below, dest is taken ByVal here. If the second
        ''' stage assigns a new object to its dest parameter, the caller's variable keeps its old
        ''' reference, so the result must be read from the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As plugin.Device.UserAuth.CTrackInfo, ByVal dest As dataObjV30.Device.UserAuth.CTrackInfo) As dataObjV30.Device.UserAuth.CTrackInfo
            'ユニティ型からユニティ型へ
            Dim objDataPreV30 As DataObjV23.Device.UserAuth.CTrackInfo
            objDataPreV30 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)

            Return DataConvertV63.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(objDataPreV30, dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As plugin.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As dataObjV30.Device.UserAuth.Parameter.CTrackSetting) As dataObjV30.Device.UserAuth.Parameter.CTrackSetting
            Dim objDataPreV30 As DataObjV23.Device.UserAuth.Parameter.CTrackSetting
            objDataPreV30 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return DataConvertV63.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(objDataPreV30, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As plugin.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As dataObjV30.Device.UserAuth.Parameter.CTypeCounter) As dataObjV30.Device.UserAuth.Parameter.CTypeCounter
            Dim objDataPreV30 As DataObjV23.Device.UserAuth.Parameter.CTypeCounter
            objDataPreV30 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return DataConvertV63.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(objDataPreV30, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As plugin.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As dataObjV30.Device.UserAuth.Parameter.CSizeCounter) As dataObjV30.Device.UserAuth.Parameter.CSizeCounter
            Dim objDataPreV30 As DataObjV23.Device.UserAuth.Parameter.CSizeCounter
            objDataPreV30 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return DataConvertV63.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(objDataPreV30, dest)
        End Function

    End Class
End Namespace
