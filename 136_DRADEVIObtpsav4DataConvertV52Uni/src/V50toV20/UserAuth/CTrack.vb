' Converts v50 user-authentication tracking data into v20 form: whole track-info collections,
' single track items, track settings, and type and size counters. No method maps fields itself.
' Each hands its input to the v50 to v30 converter, feeds that result to the v30 to v23 converter,
' and gives the v23 result to the matching v23 to v20 converter. Whenever an intermediate stage
' takes a target, it is given Nothing, so the caller's dest or destList is involved only at the
' final step. The class keeps no state, so its methods can be called in any order.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V50toV20.UserAuth
	''' <summary>TrackInfoコレクションの操作、変換を行う</summary>
	Public Class CTrack
        ''' <summary>TrackInfoコレクションの新規作成</summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>新規作成されたCTrackInfoCollection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection) As DataObject.Device.UserAuth.CTrackInfoCollection
            ' The collection passes through a v30 collection and then a v23 one before the final
            ' stage, so sourceList itself never reaches the v20 converter.
            Dim s23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Dim oRet As DataObject.Device.UserAuth.CTrackInfoCollection = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(s23)
            Return oRet
        End Function

		''' <summary>
		''' destList and intStartIndex are passed only to the final v23 to v20 MoveCollection, and
		''' the integer returned is that call's result unchanged.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
		ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, _
		ByVal intStartIndex As Integer) As Integer
            ' Both intermediate steps use CreateCollection rather than a move, so only the final
            ' v20 step works with the caller's list.
            Dim s23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Dim oRet As Integer = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(s23, destList, intStartIndex)
            Return oRet
		End Function

        ''' <summary>TrackInfoの変換</summary>
        ''' <param name="source">v50.DataObject.Device.CDeviceData.UserAuth.CTrackInfo</param>
        ''' <param name="dest">v20.DataObject.Device.CDeviceData.UserAuth.CTrackInfo</param>
        ''' <returns>v20.DataObject.Device.CDeviceData.UserAuth.CTrackInfo</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObject.Device.UserAuth.CTrackInfo) As DataObject.Device.UserAuth.CTrackInfo
            ' Nothing is the target at both intermediate steps, so dest has no effect on the v30
            ' or v23 objects.
            Dim s23 As DataObjectV23.Device.UserAuth.CTrackInfo = V30toV23.UserAuth.CTrack.ConvertItem(V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            ' dest is ByVal here, unlike in the setting and counter methods, so the final stage
            ' cannot reassign the caller's reference. Callers should use the returned object.
            Dim oRet As DataObject.Device.UserAuth.CTrackInfo = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(s23, dest)
            Return oRet
        End Function

        ''' <summary>TrackSettingの変換</summary>
        ''' <param name="source">v50.DataObject.Device.CDeviceData.UserAuth.Parameter.CTrackSetting</param>
        ''' <param name="dest">v20.DataObject.Device.CDeviceData.UserAuth.Parameter.CTrackSetting</param>
        ''' <returns>v20.DataObject.Device.CDeviceData.UserAuth.Parameter.CTrackSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) As DataObject.Device.UserAuth.Parameter.CTrackSetting
            ' Track settings follow the same chain. Because dest is ByRef here, the final stage
            ' can replace the caller's reference if its own parameter is ByRef as well.
            Dim s23 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            Dim oRet As DataObject.Device.UserAuth.Parameter.CTrackSetting = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(s23, dest)
            Return oRet
        End Function

        ''' <summary>TypeCounterの変換</summary>
        ''' <param name="source">v50.DataObject.Device.CDeviceData.UserAuth.Parameter.CTypeCounter</param>
        ''' <param name="dest">v20.DataObject.Device.CDeviceData.UserAuth.Parameter.CTypeCounter</param>
        ''' <returns>v20.DataObject.Device.CDeviceData.UserAuth.Parameter.CTypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Counters go through this class's own CTrack stages at every version, not the CUser
            ' ones, even though CUser offers a ConvertTypeCounter too.
            Dim s23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            Dim oRet As DataObject.Device.UserAuth.Parameter.CTypeCounter = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(s23, dest)
            Return oRet
        End Function

        ''' <summary>SizeCounterの変換</summary>
        ''' <param name="source">v50.DataObject.Device.CDeviceData.UserAuth.Parameter.CSizeCounter</param>
        ''' <param name="dest">v20.DataObject.Device.CDeviceData.UserAuth.Parameter.CSizeCounter</param>
        ''' <returns>v20.DataObject.Device.CDeviceData.UserAuth.Parameter.CSizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the identical three-step chain and reach v20 only through v30
            ' and v23 intermediates, never directly.
            Dim s23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            Dim oRet As DataObject.Device.UserAuth.Parameter.CSizeCounter = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(s23, dest)
            Return oRet
        End Function

    End Class
End Namespace
