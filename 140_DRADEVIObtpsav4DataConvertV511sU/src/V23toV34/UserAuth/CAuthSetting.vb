' Converts authentication settings and tracking data from V2.3 to V3.4 in two classes that share
' one pattern. Every method runs the V2.3-to-V3.0 converter of the same name and class, then
' passes that V3.0 result to the V3.0-to-V3.4 converter. CAuthSetting covers the authentication
' item and its Active Directory domain information. CTrack covers the track collection, single
' track entries, and the track setting and counter parameters. Caller-supplied destinations reach
' only the second stage, and no state is kept between calls.
Namespace V23toV34.UserAuth
    Public Class CAuthSetting
        
        ''' <summary>
        ''' Convert V2.3 Item to V3.4 Item
        ''' </summary>
        ''' <param name="source">Source Item</param>
        ''' <param name="dest">Destination Item</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV34.Device.UserAuth.CAuthSetting) _
               As v4.DataObjectV34.Device.UserAuth.CAuthSetting

            ' Convert V2.3 Item to V3.0 Item
            Dim xDest As v3.DataObjectV30.Device.UserAuth.CAuthSetting = UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            ' Convert V3.0 Item to V3.4 Item
            Return UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertItem(xDest, dest)
        End Function
 
        ''' <summary>
        ''' Convert V2.3 Item to V3.4 Item
        ''' </summary>
        ''' <param name="source">Source Item</param>
        ''' <param name="dest">Destination Item</param>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                            ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Despite the ConvertList name, this converts a single domain-info object. The first
            ' stage gets Nothing as its destination, and the caller's dest goes only to the
            ' V3.0-to-V3.4 stage.
            Dim xDest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
                    UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)

            Return UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertList(xDest, dest)

        End Function
     
    End Class

    ''' <summary>
    ''' Declared in this file alongside CAuthSetting, but its methods call the CTrack converters of
    ''' both stages, not the CAuthSetting ones.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Convert V2.3 Collection to V3.4 Collection
        ''' </summary>
        ''' <param name="sourceList">Source Collection</param>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) _
               As v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection
            Dim objList As v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection
            ' V3.0 intermediate collection, built fresh from sourceList and dropped once the V3.4
            ' collection exists.
            Dim objListV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection


            ' *************************************
            ' Convert V2.3 Collection to V3.4 Collection
            ' *************************************

            objListV30 = UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' No check sits between the stages, so an empty source yields whatever the
            ' V3.0-to-V3.4 converter builds from an empty V3.0 collection.
            objList = UnityToUnity.V30toV34.UserAuth.CTrack.CreateCollection(objListV30)


            Return objList

        End Function

        ''' <summary>
        ''' Move items from V2.3 Collection to V3.4 collection
        ''' </summary>
        ''' <param name="sourceList">V2.3 Collection (source)</param>
        ''' <param name="destList">V3.4 Collection (destination)</param>
        ''' <param name="intStartIndex">Information of the last item is index.</param>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal intStartIndex As Integer) As Integer


            ' *************************************
            ' Convert V2.3 Collection to V3.0 Collection
            ' *************************************
            Dim destListV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
                    UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)


            ' *************************************
            ' Push items in source collection into destination collection
            ' *************************************
            Dim intRet As Integer = UnityToUnity.V30toV34.UserAuth.CTrack.MoveCollection( _
                destListV30, destList, intStartIndex)

            ' The result is exactly what the V3.0-to-V3.4 MoveCollection returns for
            ' intStartIndex, with no adjustment here. destList is ByRef, but a replacement made
            ' downstream reaches the caller only if that converter also takes it by reference.
            Return intRet

        End Function
 
        ''' <summary>
        ''' Convert V2.3 Item to V3.4 Item
        ''' </summary>
        ''' <param name="source">Source Item</param>
        ''' <param name="dest">Destination Item</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV34.Device.UserAuth.CTrackInfo) _
            As v4.DataObjectV34.Device.UserAuth.CTrackInfo

            ' Convert V2.3 Item to V3.0 Item
            Dim xDest As v3.DataObjectV30.Device.UserAuth.CTrackInfo = UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            ' dest is ByVal in this method, so if the second stage replaces the object, the caller
            ' gets the new one only through the return value.
            Return UnityToUnity.V30toV34.UserAuth.CTrack.ConvertItem(xDest, dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) _
          As v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
            Dim Results As v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
            Dim temp As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' Track settings take the same path: Nothing to the first stage, the caller's dest to
            ' the second, and the V3.4 object returned.
            temp = UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Results = UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTrackSetting(temp, dest)
            Return Results
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) _
       As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            Dim Results As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            Dim temp As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters reuse the CTrack converters at both stages. The V3.0 temp object is
            ' local and is discarded after the call.
            temp = UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Results = UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTypeCounter(temp, dest)
            Return Results
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) _
          As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            Dim Results As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            Dim temp As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the same chain, and any exception from either stage propagates
            ' to the caller unhandled.
            temp = UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Results = UnityToUnity.V30toV34.UserAuth.CTrack.ConvertSizeCounter(temp, dest)
            Return Results
        End Function


    End Class
End Namespace
