' Converts tracking data from the v4 V50 model to the v2 V20 model: track-info lists, single
' entries, the track setting, and the type and size counters. Every method follows one pattern.
' The V50 source goes through the V50-to-V30 converter, then the V30-to-V23 converter, and the V23
' result is handed to the matching V23-to-V20 method. Intermediate stages receive Nothing as their
' destination, and their return values carry the data forward, so the methods share no state and
' only the last stage touches the caller's destination.
Option Strict On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V50toV20.UserAuth
    Public Class CTrack

#Region " CreateCollection "

        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Dim tmpTrackList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(tmpTrackList)
        End Function

        ''' <summary>
        ''' intStartIndex番目のものを整数に0から
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Both intermediate stages use CreateCollection. Only the final stage moves items into
            ' destList starting from intStartIndex, and its integer result is returned unchanged.
            Dim tmpTrackList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(tmpTrackList, destList, intStartIndex)
        End Function

#End Region

#Region " ConvertItem "

        ''' <summary>
        ''' dest is taken ByVal here, so if the final stage replaces its ByRef dest with another
        ''' object, the caller's variable is not updated; the caller must take the result from the
        ''' return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            Dim tmpTrackInfo As v2.DataObjectV23.Device.UserAuth.CTrackInfo = V30toV23.UserAuth.CTrack.ConvertItem(V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(tmpTrackInfo, dest)
        End Function

#End Region

#Region " ConvertSetting "

        ''' <summary>
        ''' 設定のみコンバートする
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            ' Both intermediate stages get Nothing as their destination, so the caller's dest
            ' reaches only the V23-to-V20 step.
            Dim tmpTrackSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(tmpTrackSetting, dest)
        End Function

#End Region

#Region " ConvertCounter "

        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpTypeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(tmpTypeCounter, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpSizeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(tmpSizeCounter, dest)
        End Function

#End Region

    End Class
End Namespace
