' Exposes the V31-to-V30 conversion of track information by forwarding each call to the class of
' the same name under V31CONV.UnityToUnity.V31toV30.UserAuth. No method adds logic of its own.
' Arguments go through unchanged and the delegate's result is returned as it is. Behaviour on
' Nothing, empty or out-of-range input is therefore whatever the delegate does.
#Region " Imports "

Imports V30OBJ = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31OBJ = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V31CONV = DRADEVIO.bt.psa.v3.DataConvertV31

#End Region ' Imports

Namespace V31toV30.UserAuth
    Public Class CTrack

#Region " Public Function "

        Public Shared Function CreateCollection(ByVal sourceList As V31OBJ.Device.UserAuth.CTrackInfoCollection) As V30OBJ.Device.UserAuth.CTrackInfoCollection
            Return V31CONV.UnityToUnity.V31toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' intStartIndex and the Integer result pass straight through. Because destList is ByRef
        ''' here, the caller's variable ends up holding whatever the delegate leaves in it.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V31OBJ.Device.UserAuth.CTrackInfoCollection _
                                              , ByRef destList As V30OBJ.Device.UserAuth.CTrackInfoCollection _
                                              , ByVal intStartIndex As Integer) As Integer
            Return V31CONV.UnityToUnity.V31toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the other conversions, this wrapper takes dest ByVal, so a replacement object
        ''' assigned to dest never reaches the caller's variable. Use the returned object instead.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V31OBJ.Device.UserAuth.CTrackInfo _
                                           , ByVal dest As V30OBJ.Device.UserAuth.CTrackInfo) As V30OBJ.Device.UserAuth.CTrackInfo
            Return V31CONV.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' The parameter conversions take dest ByRef, so the caller's variable ends up holding
        ''' whatever the delegate leaves in dest. The result is also returned.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V31OBJ.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByRef dest As V30OBJ.Device.UserAuth.Parameter.CTrackSetting) As V30OBJ.Device.UserAuth.Parameter.CTrackSetting
            Return V31CONV.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V31OBJ.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As V30OBJ.Device.UserAuth.Parameter.CTypeCounter) As V30OBJ.Device.UserAuth.Parameter.CTypeCounter
            Return V31CONV.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V31OBJ.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As V30OBJ.Device.UserAuth.Parameter.CSizeCounter) As V30OBJ.Device.UserAuth.Parameter.CSizeCounter
            Return V31CONV.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

#End Region ' Public Function

    End Class
End Namespace
