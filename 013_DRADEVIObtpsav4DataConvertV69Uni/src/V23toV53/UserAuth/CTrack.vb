' Converts version 2.3 track records, their settings and their counters to version 5.3 in two
' steps: first through the 2.3-to-3.0 converter, then through the 3.0-to-5.3 converter. Every
' method builds a 3.0 intermediate from its 2.3 input and hands it to the second-stage method of
' the same name. It then returns that method's result unchanged. All members are Shared and keep
' nothing between calls. The two steps must run in this order because the second stage accepts
' only 3.0 types.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV69

Namespace V23toV53.UserAuth
    Public Class CTrack

#Region " Create Collection "
        ''' <summary>
        '''      version 2.3 –> version 5.3 
        ''' </summary>
        ''' <param name="sourceList">sourceList List of version 2.3 objects.  To create version 5.3 objects from</param>
        ''' <returns>Collection of version 5.3 objects</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            ' The whole source list is first turned into a new 3.0 collection, and only that
            ' collection, not the 2.3 list, goes on to the second stage.
            Dim v30List As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(v30List)
        End Function
#End Region

#Region " Move Collection "
        ''' <summary>
        '''      version 2.3 -> version 5.3 
        ''' </summary>
        ''' <param name="sourceList">Version 2.3 object list</param>
        ''' <param name="destList">Version 5.3 object list</param>
        ''' <param name="intStartIndex">Start index of the list</param>
        ''' <returns>Version 5.3 object list</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer) As Integer
            ' Even when the work is moving items into an existing list, the full source list is
            ' converted to 3.0 first. destList and intStartIndex play no part until the second
            ' stage.
            Dim v30List As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' The integer returned is the second stage's result, passed through as is.
            Return v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(v30List, destList, intStartIndex)
        End Function
#End Region

#Region " ConvertItem "
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV53.Device.UserAuth.CTrackInfo) As v4.DataObjectV53.Device.UserAuth.CTrackInfo
            ' Nothing is given as the 3.0 destination, so the intermediate item is whatever the
            ' first stage returns from source alone.
            Dim v30Source As v3.DataObjectV30.Device.UserAuth.CTrackInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            ' dest is ByVal here, unlike in the parameter converters below, so a reassignment made
            ' further down cannot reach the caller. Only the returned object and changes to the
            ' object dest points at are seen.
            Return v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(v30Source, dest)
        End Function
#End Region

#Region " Convert Parameter "
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            ' The parameter converters all follow one pattern: Nothing as the intermediate
            ' destination, then the caller's ByRef dest handed to the second stage.
            Dim v30Source As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(v30Source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim v30Source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            Return v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(v30Source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim v30Source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            Return v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(v30Source, dest)
        End Function

#End Region

    End Class
End Namespace
