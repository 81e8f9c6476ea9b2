Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV30.UserAuth
    ''' <summary>
    ''' EXECUTE: Copy data from V20 to V30
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' USE FOR CREATE COLLECTION
        ''' </summary>
        ''' <param name="sourceList"></param>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' There is no direct V20 to V30 collection converter, so the whole list is first
            ' rebuilt as a V23 collection.
            Dim oTrackInfoCollection As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            ' The result of the V23 to V30 step is returned as it stands.
            Return UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(oTrackInfoCollection)

        End Function

        ''' <summary>
        ''' USE FOR MOVE COLLECTION
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer


            ' The V20 list is not moved directly. It is converted into a V23 collection first,
            ' because the V23 to V30 move takes a V23 list.
            Dim oTrackInfoCollection As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            ' Only this step writes into destList, starting at intStartIndex. Its Integer result
            ' is passed back unchanged to the caller.
            Return UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(oTrackInfoCollection, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert data from CTrackInfo V20 to V30
        ''' </summary>
        ''' <param name="source" out="false">  Data v20</param>
        ''' <param name="dest" out="true"> Data v30</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' Here dest is ByVal, unlike the setting and counter converters. If the final step
            ' replaces the object, the caller's variable is not updated, so callers must use the
            ' return value.
            Dim temp As v2.DataObjectV23.Device.UserAuth.CTrackInfo
            temp = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(temp, dest)
        End Function

        ''' <summary>
        ''' Convert data from CTrackSetting V20 to V30
        ''' </summary>
        ''' <param name="source" out="false">  data V20</param>
        ''' <param name="dest" out="true"> data V30</param>
        Public Shared Function ConvertTrackSetting( _
                                     ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                     ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            ' The track setting goes from V20 to V23 into a temporary built with Nothing as
            ' destination, then from V23 to V30 into dest.
            Dim temp As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(temp, dest)

        End Function

        ''' <summary>
        ''' Convert data from CTypeCounter V20 to V30
        ''' </summary>
        ''' <param name="source" out="false">  data V20</param>
        ''' <param name="dest" out="true"> data V30</param>
        Public Shared Function ConvertTypeCounter( _
                                     ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                     ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' The type counter uses the same chain: a V23 temporary first, then V23 to V30 into
            ' dest.
            Dim temp As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(temp, dest)

        End Function

        ''' <summary>
        ''' Convert data from CSizeCounter V20 to V30
        ''' </summary>
        ''' <param name="source" out="false">  data v20</param>
        ''' <param name="dest" out="true"> data v30</param>
        Public Shared Function ConvertSizeCounter( _
                                     ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                     ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' The size counter uses the same chain: a V23 temporary first, then V23 to V30 into
            ' dest.
            Dim temp As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(temp, dest)


        End Function
    End Class
End Namespace
