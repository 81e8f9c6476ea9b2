' Converts V40 user data to V23 by chaining the V40-to-V30 and V30-to-V23 converters of matching
' name. This covers user collections, single user entries, authentication user settings, and type
' and size counters. Every method builds the V30 intermediate in a local variable and feeds it to
' the second stage, so the calls must happen in that order and nothing is kept between calls. A
' V23 destination supplied by the caller is seen only by the second stage.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V40toV23.UserAuth
    Public Class CUser
        ''' <summary>
        ''' The V40 collection is converted whole to V30 before the V23 collection is built from it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            'V40 -> V30
            Dim middle As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V40toV30.UserAuth.CUser.CreateCollection(sourceList)

            'V30 -> V23
            CreateCollection = V30toV23.UserAuth.CUser.CreateCollection(middle)

        End Function

        ''' <summary>
        ''' Even for a move, the first stage uses CreateCollection, building a complete V30
        ''' collection. destList and intStartIndex are then handed to the V30-to-V23 MoveCollection,
        ''' whose Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            'V40 -> V30
            Dim middle As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V40toV30.UserAuth.CUser.CreateCollection(sourceList)

            'V30 -> V23
            MoveCollection = V30toV23.UserAuth.CUser.MoveCollection(middle, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is ByVal here while the setting and counter methods take it ByRef. A replacement
        ''' object made by the second stage therefore reaches the caller only through the return
        ''' value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo) As v2.DataObjectV23.Device.UserAuth.CUserInfo

            'V40 -> V30
            Dim middle As v3.DataObjectV30.Device.UserAuth.CUserInfo = V40toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            'V30 -> V23
            ConvertItem = V30toV23.UserAuth.CUser.ConvertItem(middle, dest)

        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            'V40 -> V30
            Dim middle As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' Nothing is passed as the V30 destination, so the caller's V23 dest plays no part
            ' until the second stage.
            middle = V40toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            'V30 -> V23
            ConvertAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(middle, dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            'V40 -> V30
            Dim middle As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            middle = V40toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            'V30 -> V23
            ConvertTypeCounter = V30toV23.UserAuth.CUser.ConvertTypeCounter(middle, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            'V40 -> V30
            Dim middle As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            middle = V40toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            'V30 -> V23
            ConvertSizeCounter = V30toV23.UserAuth.CUser.ConvertSizeCounter(middle, dest)

        End Function
    End Class
End Namespace
