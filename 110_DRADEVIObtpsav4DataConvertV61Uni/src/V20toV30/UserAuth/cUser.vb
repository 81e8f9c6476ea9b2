' Converts v2 user data of several kinds (user-info collections, single users, user settings and
' counters) into v3.0 objects through two chained converters. The V20toV23 converter produces a
' v2.3 object, and the V23toV30 converter in the v4 DataConvertV61 library yields the result. The
' methods hold no shared state, so they can be called in any order. The caller's dest or destList
' is passed only to the second stage, and these wrappers never assign it themselves.
Namespace V20toV30.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Returns a v3.0 collection built from a v2.3 collection, which is itself created from the
        ''' complete source list.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection _
            ) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            Dim lst2320 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            lst2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

            Return v4.DataConvertV61.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(lst2320)

        End Function

        ''' <summary>
        ''' Fills the caller's destList instead of returning a new list. The Integer it returns is
        ''' whatever the V23toV30 MoveCollection reports.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer _
            ) As Integer

            Dim lst2320 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' The intermediate list always covers the whole sourceList, because intStartIndex is
            ' used only by the second stage.
            lst2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

            Return v4.DataConvertV61.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(lst2320, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' Because dest is ByVal, any replacement of the object by a later stage is invisible to
        ''' the caller. The result must be taken from the return value.
        ''' </summary>
        Public Overloads Shared Function ConvertItem( _
                ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) _
            As v3.DataObjectV30.Device.UserAuth.CUserInfo

            Dim obj2320 As v2.DataObjectV23.Device.UserAuth.CUserInfo

            ' Passing Nothing gives the V20toV23 stage no target object, so the v2.3 user comes
            ' from that stage's return value.
            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            Return v4.DataConvertV61.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(obj2320, dest)
        End Function
        Public Shared Function ConvertAuthUserSetting( _
                ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) _
                    As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            Dim obj2320 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objWrk As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' objWrk is a fresh Nothing for stage one. dest, being ByRef, goes unchanged to the
            ' V23toV30 stage.
            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, objWrk)
            Return v4.DataConvertV61.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(obj2320, dest)

        End Function
        Public Shared Function ConvertTypeCounter( _
                ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) _
                    As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            Dim obj2320 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim objWrk As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' These counter conversions go through the CUser converters at both stages, not
            ' through the CTrack ones.
            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, objWrk)
            Return v4.DataConvertV61.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(obj2320, dest)

        End Function
        Public Shared Function ConvertSizeCounter( _
                ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) _
                    As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            Dim obj2320 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim objWrk As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, objWrk)
            Return v4.DataConvertV61.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(obj2320, dest)

        End Function
    End Class
End Namespace
