' Converts V23 user data into V40 form by going through V30 on every call. This covers user-info
' collections, single user entries, authentication user settings, and type and size counters. Each
' method calls the matching V23toV30 CUser member, then feeds its V30 result into the matching
' V30toV40 CUser member. Nothing is cached between calls, and no checks are added here, so Nothing
' or empty input is handled only by those two stages.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V23toV40.UserAuth
    Public Class CUser

#Region "Conversion User List"
        ''' <summary>
        ''' Creates a fresh V40 user collection. The entire source list is first materialised as a
        ''' V30 collection, which the V30toV40 stage then converts.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V23.Device.UserAuth.CUserInfoCollection) As V40.Device.UserAuth.CUserInfoCollection
            Dim objResult As V40.Device.UserAuth.CUserInfoCollection
            Dim objV30 As V30.Device.UserAuth.CUserInfoCollection = V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            objResult = V30toV40.UserAuth.CUser.CreateCollection(objV30)
            Return objResult

        End Function

        ''' <summary>
        ''' Fills the caller's existing destList from intStartIndex instead of making a new list.
        ''' The source is still fully copied into a temporary V30 collection first. The returned
        ''' count or index is whatever the V30toV40 MoveCollection returns.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V23.Device.UserAuth.CUserInfoCollection, ByRef destList As V40.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intResult As Integer
            Dim objV30 As V30.Device.UserAuth.CUserInfoCollection = V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            intResult = V30toV40.UserAuth.CUser.MoveCollection(objV30, destList, intStartIndex)
            Return intResult

        End Function
#End Region

#Region "Conversion User Info"
        ''' <summary>
        ''' Here dest is ByVal, so any new object the final stage creates is visible only through
        ''' the return value, not through dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V23.Device.UserAuth.CUserInfo, ByVal dest As V40.Device.UserAuth.CUserInfo) As V40.Device.UserAuth.CUserInfo
            Dim objResult As V40.Device.UserAuth.CUserInfo
            ' The V30 step receives Nothing as its target, so it converts the source into an
            ' object of its own choosing.
            Dim objV30 As V30.Device.UserAuth.CUserInfo = V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            objResult = V30toV40.UserAuth.CUser.ConvertItem(objV30, dest)
            Return objResult

        End Function
#End Region

#Region "Conversion Authentication"
        ''' <summary>
        ''' For authentication user settings, the V30 intermediate starts as Nothing, and the
        ''' caller's ByRef dest goes only to the V30toV40 stage, which may reassign it.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V40.Device.UserAuth.Parameter.CAuthUserSetting) As V40.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objSource As V23.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim objResult As V40.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objV30 As V30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objV30Dest As V30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            objV30 = V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objSource, objV30Dest)
            objResult = V30toV40.UserAuth.CUser.ConvertAuthUserSetting(objV30, dest)
            Return objResult

        End Function
#End Region

#Region "Conversion Authority Control Information"
        ''' <summary>
        ''' Type counters use the same V23 to V30 to V40 chain, and the V30 counter is discarded
        ''' after the call.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V40.Device.UserAuth.Parameter.CTypeCounter) As V40.Device.UserAuth.Parameter.CTypeCounter
            Dim objSource As V23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim objResult As V40.Device.UserAuth.Parameter.CTypeCounter
            Dim objV30 As V30.Device.UserAuth.Parameter.CTypeCounter
            Dim objV30Dest As V30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            objV30 = V23toV30.UserAuth.CUser.ConvertTypeCounter(objSource, objV30Dest)
            objResult = V30toV40.UserAuth.CUser.ConvertTypeCounter(objV30, dest)
            Return objResult

        End Function

        ''' <summary>
        ''' Size counters mirror ConvertTypeCounter: a Nothing V30 target, then the caller's dest
        ''' forwarded ByRef to the final stage.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V40.Device.UserAuth.Parameter.CSizeCounter) As V40.Device.UserAuth.Parameter.CSizeCounter
            Dim objSource As V23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim objResult As V40.Device.UserAuth.Parameter.CSizeCounter
            Dim objV30 As V30.Device.UserAuth.Parameter.CSizeCounter
            Dim objV30Dest As V30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            objV30 = V23toV30.UserAuth.CUser.ConvertSizeCounter(objSource, objV30Dest)
            objResult = V30toV40.UserAuth.CUser.ConvertSizeCounter(objV30, dest)
            Return objResult

        End Function
#End Region

    End Class
End Namespace
