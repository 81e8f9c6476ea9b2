' Converts V2 user authentication track data, counters and settings to the V322 model. Here the
' chain after the V2 library runs V20 to V23, then V23 to V40, then V40 to V322, with the last two
' steps in DataConvertV421. In every method the V20-to-V23 call is nested as the argument of the
' V23-to-V40 call, so only the V40 result is kept in a local. The caller's destination reaches
' only the final step.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV421


Namespace V20toV322.UserAuth
    Public Class CTrack

#Region "Public Functions"
        Public Shared Function CreateCollection(ByVal sourceList As V2.DataObject.Device.UserAuth.CTrackInfoCollection) _
            As v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection
            Dim tmpConverted As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
            Dim converted As v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection

            ' The V23 collection is built and consumed within one expression; the V40 collection
            ' kept in tmpConverted is then turned into the V322 collection that is returned.
            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection( _
                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            converted = v4.DataConvertV421.UnityToUnity.V40toV322.UserAuth.CTrack.CreateCollection(tmpConverted)

            'Return
            Return converted
        End Function


        Public Shared Function MoveCollection(ByVal sourceList As V2.DataObject.Device.UserAuth.CTrackInfoCollection, _
             ByRef destList As v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
             ByVal intStartIndex As Integer) As Integer
            Dim tmpConverted As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
            Dim converted As Integer

            ' destList and intStartIndex go only to the V40-to-V322 MoveCollection, and the
            ' Integer it returns is passed back unchanged; the earlier steps still create fresh
            ' intermediate collections.
            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection( _
                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            converted = v4.DataConvertV421.UnityToUnity.V40toV322.UserAuth.CTrack.MoveCollection(tmpConverted, destList, intStartIndex)

            'Return
            Return converted
        End Function


        ''' <summary>
        ''' Unlike the parameter methods below, dest is ByVal here, so if the final step replaces
        ''' the object, the caller sees the new one only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV322.Device.UserAuth.CTrackInfo) _
            As v4.DataObjectV322.Device.UserAuth.CTrackInfo
            Dim tmpConverted As v4.DataObjectV40.Device.UserAuth.CTrackInfo
            Dim converted As v4.DataObjectV322.Device.UserAuth.CTrackInfo

            ' Both inner steps receive Nothing as destination and so create their own V23 and V40
            ' objects before the result reaches dest.
            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            converted = v4.DataConvertV421.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertItem(tmpConverted, dest)

            'Return
            Return converted
        End Function


        ''' <summary>
        ''' Track settings, type counters and size counters all follow the same nested two-call
        ''' pattern through each stage's CTrack converter, with dest passed ByRef to the V40-to-V322
        ''' step.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
            Dim tmpConverted As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
            Dim converted As v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting

            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTrackSetting( _
                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            converted = v4.DataConvertV421.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTrackSetting(tmpConverted, dest)

            'Return
            Return converted
        End Function


        ''' <summary>
        ''' Type counters are routed through the CTrack converters here, while CUser has its own
        ''' ConvertTypeCounter for the same V2 and V322 types that runs the chain through the CUser
        ''' converters.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpConverted As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            Dim converted As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTypeCounter( _
                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            converted = v4.DataConvertV421.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTypeCounter(tmpConverted, dest)

            'Return
            Return converted
        End Function


        ''' <summary>
        ''' Size counter conversion mirrors ConvertTypeCounter: the caller's dest is filled or
        ''' replaced only by the final step.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpConverted As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            Dim converted As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertSizeCounter( _
                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            converted = v4.DataConvertV421.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertSizeCounter(tmpConverted, dest)

            'Return
            Return converted
        End Function
#End Region

    End Class
End Namespace
