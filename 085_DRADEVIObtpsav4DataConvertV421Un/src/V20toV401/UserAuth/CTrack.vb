Imports DRADEVIO.bt.psa.v2

Namespace V20toV401.UserAuth

    ''' <summary>
    ''' Forwards track info conversions to the DataConvertV401 class of the same name. The callee
    ''' does all the work.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Create new track info collection
        ''' </summary>
        ''' <param name="sourceList">Version 2.00</param>
        ''' <returns>Version 4.01</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CTrackInfoCollection) As DataObjectV401.Device.UserAuth.CTrackInfoCollection
            ' The returned collection comes from the forwarded call; nothing is added or filtered
            ' here.
            CreateCollection = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' intStartIndex is passed on unchanged. The returned integer is the end index reported by
        ''' the forwarded call. destList is ByRef, so the callee may replace it.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            MoveCollection = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert track info
        ''' </summary>
        ''' <param name="source">Version 2.00</param>
        ''' <param name="dest">Version 4.01</param>
        ''' <returns>Version 4.01</returns>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV401.Device.UserAuth.CTrackInfo) As DataObjectV401.Device.UserAuth.CTrackInfo
            ' dest is ByVal here. A new object made by the callee reaches the caller only through
            ' the return value, not through dest.
            ConvertItem = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' convert Track setting
        ''' </summary>
        ''' <param name="source">Version 2.00</param>
        ''' <param name="dest">Version 4.01</param>
        ''' <returns>Version 4.01</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting
            ' Unlike ConvertItem, dest is ByRef, so a replacement made by the callee reaches the
            ' caller.
            ConvertTrackSetting = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' Convert Type Counter
        ''' </summary>
        ''' <param name="source">Version 2.00</param>
        ''' <param name="dest">Version 4.01</param>
        ''' <returns>Version 4.01</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
            ' dest is ByRef and is handed straight on.
            ConvertTypeCounter = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' Convert Size Counter
        ''' </summary>
        ''' <param name="source">Version 2.00</param>
        ''' <param name="dest">Version 4.01</param>
        ''' <returns>Version 4.01</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
            ' dest is ByRef and is handed straight on.
            ConvertSizeCounter = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

    End Class

End Namespace
