' Converts tracking data from DataObjectV23 to DataObjectV401: track-info collections, single
' track-info items, the track setting, and type and size counters. Every method forwards its
' arguments unchanged to the same-named method of
' DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack, so behaviour on empty or Nothing input
' is that class's. CreateCollection returns the callee's new collection. MoveCollection passes the
' caller's destList and intStartIndex along and returns the callee's integer. Nothing is stored
' between calls.
Namespace V23toV401.UserAuth

    '*********************************************************************************
    ' * 
    ' * Class for Convert
    ' * 
    ' * [4.0.0.0]  '13/07/26
    ' * 
    ' *********************************************************************************/
    Public Class CTrack

#Region "Create "

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

#End Region

#Region "MoveCollection "

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' The returned integer is the callee's, passed back unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

#End Region

#Region "ConvertItem "

        ''' <summary>
        ''' dest is ByVal here, unlike the other methods, so callers must take the returned object
        ''' rather than expect dest to be replaced.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

#End Region

#Region "ConvertTrackSetting "

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function

#End Region

#Region "ConvertTypeCounter "

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter

            ' CUser in this namespace has a method with the same signature that forwards to the
            ' CUser converter instead. The two paths are separate, so pick the class that matches
            ' the data being converted.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

#End Region

#Region "ConvertSizeCounter "

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

            ' The same split as ConvertTypeCounter applies: this path goes through the CTrack
            ' converter, not the CUser one.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function

#End Region

    End Class


End Namespace
