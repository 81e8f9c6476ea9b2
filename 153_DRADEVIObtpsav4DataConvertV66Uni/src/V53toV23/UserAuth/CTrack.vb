' Converts V53 tracking records and their settings and counters to V23 by chaining the V53-to-V30
' converter and the V30-to-V23 converter. Each method first builds a V30 intermediate, then hands
' it, with any caller-supplied destination, to the matching V30-to-V23 method, whose result is
' returned unchanged. No state is kept between calls; the V30 objects are locals dropped once the
' call returns.
Imports DRADEVIO.bt.psa

Namespace V53toV23.UserAuth
'2013.04.16 ***** START V53toV23 2013.04.16 *****
    ''' <summary>
    ''' V53toV23
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' The whole V53 collection becomes a V30 collection first, and the V30-to-V23 step builds
        ''' the returned V23 collection from it. No existing collection is passed in to be filled.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            '-----------------------------------------------------------
            'V53V30
            '-----------------------------------------------------------
            Dim oTmpV40List As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV66.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)

            '-----------------------------------------------------------
            'V30V23
            '-----------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(oTmpV40List)

        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this writes the V23 side into destList from intStartIndex on,
        ''' through the second stage's MoveCollection, and passes back the Integer that call
        ''' returns. The V53 side is still converted whole by CreateCollection, so intStartIndex
        ''' plays no part in the first stage.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            '-----------------------------------------------------------
            'V53V30
            '-----------------------------------------------------------
            Dim oTmpV40List As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV66.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)

            '-----------------------------------------------------------
            'V30V23
            '-----------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(oTmpV40List, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the other converters in this class, dest is taken ByVal here. Even if the second
        ''' stage replaces its argument, the caller's variable keeps the object it passed in. The
        ''' first stage receives Nothing as its destination.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo

            '-----------------------------------------------------------
            'V53V30
            '-----------------------------------------------------------
            Dim oTmpV40 As v3.DataObjectV30.Device.UserAuth.CTrackInfo = v4.DataConvertV66.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            '-----------------------------------------------------------
            'V30V23
            '-----------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(oTmpV40, dest)

        End Function

        ''' <summary>
        ''' The caller's dest reaches only the V30-to-V23 stage. The V53-to-V30 stage is given
        ''' Nothing, so the intermediate setting is never an object the caller supplied.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            '-----------------------------------------------------------
            'V53V30
            '-----------------------------------------------------------
            Dim oTmpV40 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = v4.DataConvertV66.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            '-----------------------------------------------------------
            'V30V23
            '-----------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(oTmpV40, dest)

        End Function

        ''' <summary>
        ''' Type counters follow the same pattern: the first stage produces a V30 intermediate, then
        ''' the second stage converts it into dest.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            '-----------------------------------------------------------
            'V53V30
            '-----------------------------------------------------------
            Dim oTmpV40 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV66.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            '-----------------------------------------------------------
            'V30V23
            '-----------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(oTmpV40, dest)

        End Function

        ''' <summary>
        ''' Size counters take the same path as type counters, through the CTrack converters in both
        ''' stages.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            '-----------------------------------------------------------
            'V53V30
            '-----------------------------------------------------------
            Dim oTmpV40 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV66.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            '-----------------------------------------------------------
            'V30V23
            '-----------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(oTmpV40, dest)

        End Function

    End Class
'2013.04.16 *****  END  V53toV23 2013.04.16 *****
End Namespace
