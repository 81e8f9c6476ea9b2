Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace V20toV322.UserAuth

    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection

            Return V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CTrack.CreateCollection(V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Intermediate 2.3 and 4.0 collections are built from sourceList. Only the 4.0 to
            ' 3.2.2 stage writes into destList starting at intStartIndex, and its Integer result
            ' is returned.
            Return V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CTrack.MoveCollection(V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Here dest is ByVal, unlike the ByRef dest of the setting and counter methods. If the
        ''' final stage replaces the object, the caller's variable still holds its original
        ''' reference, so callers should use the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV322.Device.UserAuth.CTrackInfo) As v4.DataObjectV322.Device.UserAuth.CTrackInfo

            Return V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertItem(V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting

            ' The temporary starts as Nothing and is passed as the 2.0 to 2.3 destination. The
            ' stage's return value is what gets kept, so the result is used even if the stage
            ' builds a new object.
            Dim objTemp1 As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            objTemp1 = V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, objTemp1)

            Dim objTemp2 As V4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' Option Strict On forbids implicit narrowing, so this local is declared with the
            ' exact 4.0 parameter type that the 4.0 to 3.2.2 stage is called with.
            objTemp2 = V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTrackSetting(objTemp1, objTemp2)

            ' The caller's dest is passed only to this last stage. objTemp1 and objTemp2 are
            ' dropped once it returns.
            Return V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTrackSetting(objTemp2, dest)

        End Function

        ''' <summary>
        ''' Type counters go through the same three steps as ConvertTrackSetting: 2.0 to 2.3 into
        ''' objTemp1, 2.3 to 4.0 into objTemp2, then 4.0 to 3.2.2 with dest.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            Dim objTemp1 As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            objTemp1 = V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, objTemp1)

            Dim objTemp2 As V4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = Nothing
            objTemp2 = V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTypeCounter(objTemp1, objTemp2)

            Return V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTypeCounter(objTemp2, dest)

        End Function

        ''' <summary>
        ''' Size counters use the same staged pattern. Each stage receives the object the previous
        ''' stage returned, so a Nothing return is passed on as is.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

            Dim objTemp1 As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            objTemp1 = V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, objTemp1)

            Dim objTemp2 As V4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = Nothing
            objTemp2 = V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertSizeCounter(objTemp1, objTemp2)

            Return V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertSizeCounter(objTemp2, dest)

        End Function

    End Class

End Namespace
