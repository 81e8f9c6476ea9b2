' Converts user information collections, single user entries, authenticated user settings and type
' and size counters from 2.3 to 4.0. Each call goes through the 3.0 model in a fixed order: the
' V23toV30 converter produces a 3.0 object or collection, and the V30toV40 converter turns it into
' the 4.0 result. No state is shared between calls, and this class applies no field rules of its
' own, so the results for empty or invalid data come from the chained converters. Collections are
' fully converted to 3.0 before the 4.0 stage begins.
Namespace V23toV40.UserAuth
Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) _
                                            As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
        Dim result As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
        ' Nothing here catches errors, so if the 2.3 to 3.0 step throws, the exception stops the
        ' call before any 4.0 collection exists.
        Dim v30List As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CUser.CreateCollection(v30List)
        Return result
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim result As Integer
        ' Even when the target is an existing list, the whole source is first built into a fresh
        ' 3.0 collection with CreateCollection. Only the V30toV40 MoveCollection writes into
        ' destList, starting at intStartIndex, and the integer it reports is returned unchanged.
        Dim v30List As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CUser.MoveCollection(v30List, destList, intStartIndex)
        Return result
    End Function

    ''' <summary>
    ''' dest is a ByVal parameter here, unlike the other item methods, so even if the inner
    ''' converter replaces the object, the caller's own variable still refers to the old one; the
    ''' return value is the output to use.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                       ByVal dest As v4.DataObjectV40.Device.UserAuth.CUserInfo) _
                                       As v4.DataObjectV40.Device.UserAuth.CUserInfo
        Dim result As v4.DataObjectV40.Device.UserAuth.CUserInfo
        ' The first stage receives Nothing instead of an existing 3.0 object, so there is nothing
        ' on the 3.0 side to update.
        Dim v30Item As v3.DataObjectV30.Device.UserAuth.CUserInfo = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CUser.ConvertItem(v30Item, dest)
        Return result
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                  As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
        Dim src As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source
        Dim result As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
        Dim v30Item As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        ' Like the counter methods below, this starts the 3.0 destination as Nothing and hands the
        ' caller's dest only to the 3.0 to 4.0 stage.
        Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        v30Item = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(src, v30Dest)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CUser.ConvertAuthUserSetting(v30Item, dest)
        Return result
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) _
                                              As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        Dim src As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
        Dim result As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        Dim v30Item As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        v30Item = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(src, v30Dest)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CUser.ConvertTypeCounter(v30Item, dest)
        Return result
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) _
                                              As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        Dim src As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
        Dim result As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        Dim v30Item As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        v30Item = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(src, v30Dest)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CUser.ConvertSizeCounter(v30Item, dest)
        Return result
    End Function

End Class
End Namespace
