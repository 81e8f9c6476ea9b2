' Converts user information from V3.0 to V2.0 via V2.3: user collections, single users,
' authenticated-user settings, and type and size counters. Every method pairs a V3.0-to-V2.3 call,
' which receives no target, with the same-named V2.3-to-V2.0 call, which gets the caller's target
' or returns a new result. The layout mirrors CTrack: the full intermediate collection is built
' before a move, and ConvertItem takes dest ByVal.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports source2V23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23
Imports dest3V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V30toV20.UserAuth

  Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection) _
                                            As DataObject.Device.UserAuth.CUserInfoCollection

      ' Intermediate V2.3 user collection; it is alive only for this call.
      Dim source2 As DataObjectV23.Device.UserAuth.CUserInfoCollection
      Dim dest3 As DataObject.Device.UserAuth.CUserInfoCollection

      'V3.0 is converted to V2.3. 
      source2 = source2V23.UserAuth.CUser.CreateCollection(sourceList)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.UserAuth.CUser.CreateCollection(source2)

      ' This method adds no checks of its own, so an empty or Nothing source is handled entirely
      ' by the two called stages.
      Return dest3

    End Function


    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
      ' The first stage ignores intStartIndex and converts every user in sourceList; only the move
      ' into destList starts at that index.
      Dim source2 As DataObjectV23.Device.UserAuth.CUserInfoCollection
      Dim intResult As Integer

      'V3.0 is converted to V2.3. 
      source2 = source2V23.UserAuth.CUser.CreateCollection(sourceList)
      'V2.3 is converted to V2.0. 
      intResult = dest3V23.UserAuth.CUser.MoveCollection(source2, destList, intStartIndex)

      ' Pass-through of the second stage's result; this layer does not add to or clamp the index.
      Return intResult

    End Function


    ''' <summary>
    ''' With dest taken ByVal, callers must use the returned object, since any reassignment down the
    ''' chain cannot update the caller's variable.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObject.Device.UserAuth.CUserInfo) _
                                       As DataObject.Device.UserAuth.CUserInfo

      Dim source2 As DataObjectV23.Device.UserAuth.CUserInfo
      Dim dest3 As DataObject.Device.UserAuth.CUserInfo

      'V3.0 is converted to V2.3. 
      source2 = source2V23.UserAuth.CUser.ConvertItem(source, Nothing)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.UserAuth.CUser.ConvertItem(source2, dest)

      Return dest3

    End Function


    ''' <summary>
    ''' The V3.0 authenticated-user setting never reaches the V2.0 converter directly, only its V2.3
    ''' form.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                  As DataObject.Device.UserAuth.Parameter.CAuthUserSetting

      Dim source2 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
      Dim dest3 As DataObject.Device.UserAuth.Parameter.CAuthUserSetting

      'V3.0 is converted to V2.3. 
      source2 = source2V23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.UserAuth.CUser.ConvertAuthUserSetting(source2, dest)

      Return dest3

    End Function


    ''' <summary>
    ''' Both stages call CUser's own counter methods, not CTrack's, even though the parameter types
    ''' are the same ones CTrack converts.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                                              As DataObject.Device.UserAuth.Parameter.CTypeCounter

      Dim source2 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
      Dim dest3 As DataObject.Device.UserAuth.Parameter.CTypeCounter

      'V3.0 is converted to V2.3. 
      source2 = source2V23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.UserAuth.CUser.ConvertTypeCounter(source2, dest)

      Return dest3

    End Function


    ''' <summary>
    ''' Uses the same pattern as the type counter: a fresh V2.3 intermediate, then the caller's dest
    ''' handed to the second stage.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                                              As DataObject.Device.UserAuth.Parameter.CSizeCounter

      Dim source2 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
      Dim dest3 As DataObject.Device.UserAuth.Parameter.CSizeCounter

      'V3.0 is converted to V2.3. 
      source2 = source2V23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.UserAuth.CUser.ConvertSizeCounter(source2, dest)

      Return dest3

    End Function

  End Class

End Namespace
