' Converts V40 user-authentication user data (user info items and collections, auth user settings,
' type counters and size counters) to V23 in two stages, V40 to V30 and then V30 to V23. Each
' method gets its V30 intermediate from the first stage's return value and hands it, with the
' caller's destination if there is one, to the second stage, whose return value is the result. The
' first stage never sees the caller's objects, and fields that the V30 form cannot hold cannot
' reach the V23 output.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter


Namespace V40toV23.UserAuth
Public Class CUser
    ''' <summary>
    ''' Builds a whole new V30 user collection from the V40 list and returns the V23 collection that
    ''' the second stage creates from it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection) As DataObjectV23.CUserInfoCollection

        Dim ConvertV30Collection As DataObjectV30.CUserInfoCollection = V40toV30.UserAuth.CUser.CreateCollection(sourceList)

        Return V30toV23.UserAuth.CUser.CreateCollection(ConvertV30Collection)

    End Function

    ''' <summary>
    ''' Returns the integer produced by V30toV23 MoveCollection for destList and intStartIndex; this
    ''' method passes the start index through unchanged.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV23.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intRtn As Integer
        ' The entire source list is converted to V30 before the move, whatever start index is
        ' given.
        Dim SourceCollection As DataObjectV30.CUserInfoCollection = V40toV30.UserAuth.CUser.CreateCollection(sourceList)
        intRtn = V30toV23.UserAuth.CUser.MoveCollection(SourceCollection, destList, intStartIndex)
        Return intRtn
    End Function

    ''' <summary>
    ''' dest is ByVal here, while the setting and counter converters take it ByRef, so the second
    ''' stage cannot swap the caller's variable for another object.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV23.CUserInfo) As DataObjectV23.CUserInfo
        ' Nothing is given as the V30 destination, so the intermediate user item is taken only
        ' from the first stage's return value.
        Dim WorkSource As DataObjectV30.CUserInfo = V40toV30.UserAuth.CUser.ConvertItem(source, Nothing)
        Return V30toV23.UserAuth.CUser.ConvertItem(WorkSource, dest)
    End Function

    ''' <summary>
    ''' Convert AuthUser Setting
    ''' </summary>
    ''' <param name="source">DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting</param>
    ''' <param name="dest">DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting</param>
    ''' <returns>DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV23.Parameter.CAuthUserSetting) As DataObjectV23.Parameter.CAuthUserSetting

        Dim OriginalSource As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting = source

        Dim ConvertV30dest As DataObjectV30.Parameter.CAuthUserSetting = Nothing
        Dim ConvertV30Source As DataObjectV30.Parameter.CAuthUserSetting

        ' The V30 intermediate is the return value; ConvertV30dest stays a local that nothing
        ' reads afterward.
        ConvertV30Source = V40toV30.UserAuth.CUser.ConvertAuthUserSetting(OriginalSource, ConvertV30dest)

        ' Only this final stage receives the caller's ByRef dest, and its return value is the V23
        ' setting.
        Return V30toV23.UserAuth.CUser.ConvertAuthUserSetting(ConvertV30Source, dest)

    End Function

    ''' <summary>
    ''' Convert Type Counter
    ''' </summary>
    ''' <param name="source">DataObjectV40.Device.UserAuth.Parameter.CTypeCounter</param>
    ''' <param name="dest">DataObjectV23.Device.UserAuth.Parameter.CTypeCounter</param>
    ''' <returns>DataObjectV23.Device.UserAuth.Parameter.CTypeCounter</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Parameter.CTypeCounter) As DataObjectV23.Parameter.CTypeCounter

        Dim OriginalSource As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = source

        Dim ConvertV30dest As DataObjectV30.Parameter.CTypeCounter = Nothing
        Dim ConvertV30Source As DataObjectV30.Parameter.CTypeCounter

        ' Uses the CUser converters rather than the CTrack ones, but in the same two-stage order.
        ConvertV30Source = V40toV30.UserAuth.CUser.ConvertTypeCounter(OriginalSource, ConvertV30dest)

        Return V30toV23.UserAuth.CUser.ConvertTypeCounter(ConvertV30Source, dest)

    End Function

    ''' <summary>
    ''' Convert Size Counter
    ''' </summary>
    ''' <param name="source">DataObjectV40.Device.UserAuth.Parameter.CSizeCounter</param>
    ''' <param name="dest">DataObjectV23.Device.UserAuth.Parameter.CSizeCounter</param>
    ''' <returns>DataObjectV23.Device.UserAuth.Parameter.CSizeCounter</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Parameter.CSizeCounter) As DataObjectV23.Parameter.CSizeCounter

        Dim OriginalSource As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = source

        Dim ConvertV30dest As DataObjectV30.Parameter.CSizeCounter = Nothing
        Dim ConvertV30Source As DataObjectV30.Parameter.CSizeCounter

        ConvertV30Source = V40toV30.UserAuth.CUser.ConvertSizeCounter(OriginalSource, ConvertV30dest)

        ' The size counter reaches V23 only through the V30 intermediate built just above.
        Return V30toV23.UserAuth.CUser.ConvertSizeCounter(ConvertV30Source, dest)

    End Function
End Class
End Namespace
