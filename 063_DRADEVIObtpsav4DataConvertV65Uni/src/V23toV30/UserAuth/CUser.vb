' Forwards V23 to V30 conversion of user accounts to the v3 DataConvertV30 namespace. This covers
' the user info collection, single users, and each user's authentication setting, type counter and
' size counter. CreateCollection returns a new V30 collection from a source collection.
' MoveCollection also takes the caller's destination collection and a start index, and returns an
' Integer. The item and part converters take a source and a destination, and nothing is cached
' between calls.
Imports V23CUserInfoCollection = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
Imports V30CUserInfoCollection = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
Imports V23CUserInfo = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
Imports V30CUserInfo = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
Imports V23CAuthUserSetting = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
Imports V30CAuthUserSetting = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
Imports V23CTypeCounter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
Imports V30CTypeCounter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
Imports V23CSizeCounter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
Imports V30CSizeCounter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth

Namespace V23toV30.UserAuth
    Public Class CUser

        ''' <summary>
        ''' CUserInfoCollection creation method
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V23CUserInfoCollection) As V30CUserInfoCollection
            Return V30.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' The start index and the returned Integer are passed through unchanged, and destList is
        ''' the caller's own variable.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V23CUserInfoCollection, ByRef destList As V30CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Return V30.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here while the part converters take it ByRef, so a reassignment made by
        ''' the V30 converter never reaches the caller; rely on the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V23CUserInfo, ByVal dest As V30CUserInfo) As V30CUserInfo
            Return V30.CUser.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As V23CAuthUserSetting, _
                                                      ByRef dest As V30CAuthUserSetting) As V30CAuthUserSetting
            ' The counter converters below share their names with CTrack's but forward to CUser in
            ' the v3 namespace.
            Return V30.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V23CTypeCounter, _
                                                  ByRef dest As V30CTypeCounter) As V30CTypeCounter
            Return V30.CUser.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V23CSizeCounter, _
                                                  ByRef dest As V30CSizeCounter) As V30CSizeCounter
            Return V30.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class 'CUser
End Namespace
