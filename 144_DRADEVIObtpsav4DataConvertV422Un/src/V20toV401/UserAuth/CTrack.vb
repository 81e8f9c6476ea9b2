Imports DataTypeV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataTypeV40101 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V20toV401.UserAuth

''' <summary>
''' All track conversions go to the V4.01 converter with identical arguments, so the handling of
''' empty or Nothing input is whatever that converter does.
''' </summary>
Public Class CTrack

    Public Shared Function CreateCollection(sourceList As DataTypeV20.Device.UserAuth.CTrackInfoCollection) As DataTypeV40101.Device.UserAuth.CTrackInfoCollection

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.CreateCollection(sourceList)

    End Function

    ''' <summary>
    ''' intStartIndex is passed through, so its meaning and valid range are set by the V4.01
    ''' MoveCollection; the Integer it returns comes back unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As DataTypeV20.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataTypeV40101.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer
        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' dest is taken by value here, unlike the other members, so this call never reassigns the
    ''' caller's variable; read the result from the return value.
    ''' </summary>
    Public Shared Function ConvertItem(source As DataTypeV20.Device.UserAuth.CTrackInfo, dest As DataTypeV40101.Device.UserAuth.CTrackInfo) As DataTypeV40101.Device.UserAuth.CTrackInfo

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' The track setting and the type and size counters are converted one by one; the counters use
    ''' the same parameter types as in CUser.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(source As DataTypeV20.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataTypeV40101.Device.UserAuth.Parameter.CTrackSetting) As DataTypeV40101.Device.UserAuth.Parameter.CTrackSetting

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertTrackSetting(source, dest)

    End Function

    Public Shared Function ConvertTypeCounter(source As DataTypeV20.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataTypeV40101.Device.UserAuth.Parameter.CTypeCounter) As DataTypeV40101.Device.UserAuth.Parameter.CTypeCounter

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertTypeCounter(source, dest)

    End Function

    Public Shared Function ConvertSizeCounter(source As DataTypeV20.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataTypeV40101.Device.UserAuth.Parameter.CSizeCounter) As DataTypeV40101.Device.UserAuth.Parameter.CSizeCounter

        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertSizeCounter(source, dest)

    End Function

End Class

End Namespace
