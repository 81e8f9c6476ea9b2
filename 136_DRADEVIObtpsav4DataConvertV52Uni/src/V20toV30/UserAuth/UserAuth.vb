' Lifts v2 user-authentication data (track records, user records and their setting and counter
' parameters) to the V30 object model by chaining two existing converters. Every method first
' turns its v2 input into the V23 form with the V20toV23 converter. It then hands that
' intermediate to the matching V23toV30 converter and returns that converter's result. Both
' classes hold no state, and each shared method stands alone. CTrack routes through the track
' converters and CUser through the user converters, even where both accept the same counter types,
' so the class you call decides which converter pair runs.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4

Namespace V20toV30.UserAuth
  Public Class CTrack
    ''' <summary>
    ''' Builds a whole V30 track collection in two stages: the v2 list is first converted in full to
    ''' a V23 collection, and that collection is the only input to the V23toV30 collection builder.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
      Dim tmpCollection As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
      tmpCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
      Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(tmpCollection)
    End Function
    ''' <summary>
    ''' Converts sourceList to V23 in full before moving anything, so the move into destList works
    ''' from the intermediate collection and never from the v2 list itself. destList and
    ''' intStartIndex go unchanged to the V23toV30 MoveCollection, and its integer result is
    ''' returned as is. Because destList is ByRef, a replacement collection that callee assigns
    ''' reaches the caller.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
      Dim tmpCollection As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
      tmpCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
      Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(tmpCollection, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' dest is ByVal here, unlike in the parameter converters below, so an object the V23toV30 step
    ''' puts in place of dest reaches the caller only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
      Dim tmpObj As v2.DataObjectV23.Device.UserAuth.CTrackInfo
      ' A typed Nothing is passed as the V23 destination, so the intermediate object comes only
      ' from the return value and no caller-supplied instance is involved.
      tmpObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, CType(Nothing, v2.DataObjectV23.Device.UserAuth.CTrackInfo))
      Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(tmpObj, dest)
    End Function
    ''' <summary>
    ''' Only the final V23toV30 step sees the ByRef dest, so the first step never writes into the
    ''' caller's object, and a replacement the final step assigns is visible to the caller.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
      Dim tmpObj As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
      tmpObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, CType(Nothing, v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting))
      Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(tmpObj, dest)
    End Function
    ''' <summary>
    ''' Runs the counter through the track converter pair; CUser.ConvertTypeCounter takes identical
    ''' types but goes through the user converter pair instead.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
      Dim tmpObj As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
      tmpObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, CType(Nothing, v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter))
      Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(tmpObj, dest)
    End Function
    ''' <summary>
    ''' Same track-pair routing as ConvertTypeCounter, here for size counters;
    ''' CUser.ConvertSizeCounter is the user-pair counterpart with the same types.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
      Dim tmpObj As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
      tmpObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, CType(Nothing, v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter))
      Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(tmpObj, dest)
    End Function
  End Class
  Public Class CUser
    ''' <summary>
    ''' Same two-stage collection build as CTrack.CreateCollection, but through the user converters,
    ''' with the V23 collection as the only input to the V23toV30 builder.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
      Dim CollectionV23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
      CollectionV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
      Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(CollectionV23)
    End Function

    ''' <summary>
    ''' Converts the whole v2 user list to V23 first, then lets the V23toV30 user MoveCollection
    ''' place it into destList from intStartIndex; its integer result is passed back unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
      Dim CollectionV23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
      CollectionV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
      Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(CollectionV23, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                                       ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo
      Dim tmpObj As v2.DataObjectV23.Device.UserAuth.CUserInfo
      tmpObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, CType(Nothing, v2.DataObjectV23.Device.UserAuth.CUserInfo))
      Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(tmpObj, dest)
    End Function
    ''' <summary>
    ''' Only the last step receives the ByRef dest, so a replacement it assigns is visible to the
    ''' caller as well as in the returned value.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
      Dim tmpObj As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
      tmpObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, CType(Nothing, v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting))
      Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(tmpObj, dest)
    End Function
    ''' <summary>
    ''' Uses the user converter pair; CTrack.ConvertTypeCounter is the track route for the same
    ''' types.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
      Dim tmpObj As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
      tmpObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, CType(Nothing, v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter))
      Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(tmpObj, dest)
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
      Dim tmpObj As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
      tmpObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, CType(Nothing, v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter))
      Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(tmpObj, dest)
    End Function
  End Class
End Namespace
