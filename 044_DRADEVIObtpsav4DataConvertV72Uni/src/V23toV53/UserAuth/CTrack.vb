' Converts V23 track information, its collection form, and the track setting and counter parts to
' the V53 model in two hops. Each method first hands its V23 input to the same-named V23toV30
' converter in the v3 library. It then passes that V30 result, with the caller's destination where
' there is one, to the V30toV53 converter and returns that converter's result. No state is kept
' between calls and no method depends on another here, so calls may come in any order. The V30
' intermediate exists only for the duration of one call.
Namespace V23toV53.UserAuth

Public Class CTrack
#Region " トラック情報 "
    '*******************************************************************
    ' トラック情報
    '*******************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
        ' The collection form has no destination argument; the V30 collection built by the first
        ' hop is given straight to the second hop's CreateCollection.
        Return V30toV53.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' The whole source list is first turned into a new V30 collection with CreateCollection rather
    ''' than moved. Only the second hop moves entries into destList starting at intStartIndex, and
    ''' the Integer returned is whatever that second hop returns.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Return V30toV53.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), _
                                                       destList, _
                                                       intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As v4.DataObjectV53.Device.UserAuth.CTrackInfo) As v4.DataObjectV53.Device.UserAuth.CTrackInfo
        ' The first hop always gets Nothing as its destination, so the caller's dest is used only
        ' by the second hop; dest is taken ByVal here, unlike in the setting and counter methods.
        Return V30toV53.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), _
                                                    dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

        Return V30toV53.UserAuth.CTrack.ConvertTrackSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)

    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

        Return V30toV53.UserAuth.CTrack.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

        Return V30toV53.UserAuth.CTrack.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)

    End Function
#End Region
End Class
End Namespace
