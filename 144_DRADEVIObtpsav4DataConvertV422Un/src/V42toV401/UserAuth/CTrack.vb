Namespace V42toV401.UserAuth
    ''' <summary>
    ''' Every method forwards unchanged to the same-named method of DataConvertV42's CTrack. The
    ''' full qualification keeps each call from binding back to this class and recursing.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Convert Data Entity
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting,DeviceGeneralFunction;</remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection) _
        As DataObjectV401.Device.UserAuth.CTrackInfoCollection
            Return DataConvertV42.UnityToUnity.V42toV401.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Move Data Entity
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting,DeviceGeneralFunction;</remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection _
            , ByRef destList As DataObjectV401.Device.UserAuth.CTrackInfoCollection _
            , ByVal intStartIndex As Integer) As Integer

            ' The returned integer and any change to destList come from the delegate alone.
            ' intStartIndex is passed through without a check.
            Return DataConvertV42.UnityToUnity.V42toV401.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert One Data Entity
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting,DeviceGeneralFunction;</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo _
            , ByVal dest As DataObjectV401.Device.UserAuth.CTrackInfo) As DataObjectV401.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, unlike the other methods, so the caller's variable is never
            ' replaced. Use the returned object.
            Return DataConvertV42.UnityToUnity.V42toV401.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Empty Class for Set Track Setting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting;</remarks>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting _
            , ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so a caller's variable can be replaced if the delegate reassigns it
            ' through its own ByRef parameter.
            Return DataConvertV42.UnityToUnity.V42toV401.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function

        ''' <summary>
        ''' Empty Class for Set Track Setting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting;</remarks>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter _
            , ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter

            ' CUser exposes a ConvertTypeCounter with the same signature, but that one forwards to
            ' CUser's delegate, so the two can diverge.
            Return DataConvertV42.UnityToUnity.V42toV401.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' Empty Class for Set Track Setting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting;</remarks>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter _
            , ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

            ' This is paired with CUser.ConvertSizeCounter in the same way. Changing one delegate
            ' does not change the other.
            Return DataConvertV42.UnityToUnity.V42toV401.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
