' Converts v4.21 user-authentication track records, and their setting and counter parameters, into
' v2.0 objects by chaining three existing converters instead of mapping fields here. Each method
' runs the V421toV30 converter and feeds its result to V30toV23. It then hands that v2.3 object to
' the V23toV20 converter in the v2 conversion library, whose return value becomes the result. Both
' intermediate stages get Nothing as destination, so only the last stage sees the caller's dest or
' destList. The class keeps no state, so its methods can be called in any order.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter


Namespace V421toV20.UserAuth
Public Class CTrack

#Region " Convert Track Info "

    ''' <summary>
    ''' Convert CTrackInfoCollection from v4
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks>Re-create object.</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
        ' Both intermediate collections come from CreateCollection, so each call builds a new v3.0
        ' list and a new v2.3 list before the v2.0 list is made.
        Dim data As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection( _
            V421toV30.UserAuth.CTrack.CreateCollection(sourceList))
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(data)
    End Function

    ''' <summary>
    ''' Convert item from v4
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' The whole source list becomes a complete v2.3 collection first. Only the final step
        ' places items into destList starting at intStartIndex, and its Integer result is returned
        ' unchanged.
        Dim data As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection( _
            V421toV30.UserAuth.CTrack.CreateCollection(sourceList))

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(data, destList, intStartIndex)
    End Function


    ''' <summary>
    ''' dest is ByVal here, so if the final converter replaces it, the caller sees the replacement
    ''' only through the returned object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
        Dim data As v2.DataObjectV23.Device.UserAuth.CTrackInfo = V30toV23.UserAuth.CTrack.ConvertItem( _
            V421toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(data, dest)
    End Function

    ''' <summary>
    ''' Unlike ConvertItem, dest is ByRef here and in both counter converters. Any object the
    ''' V23toV20 step assigns to it therefore reaches the caller's variable.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
        Dim data As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
            V421toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(data, dest)
    End Function
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        Dim data As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
            V421toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(data, dest)
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
        Dim data As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
            V421toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(data, dest)
    End Function

#End Region

End Class
End Namespace
