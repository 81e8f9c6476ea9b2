' Converts user information from V23 to V32: user collections, single users, and the
' authentication user setting plus its type and size counter parts. Each method runs the V23toV30
' CUser converter, passes the intermediate V30 object to the V30toV32 CUser converter, and keeps
' nothing between calls. Single-object methods give the first stage Nothing and pass the caller's
' dest only to the second stage. The counter methods use the CUser converters rather than those in
' CTrack, even though the parameter types are the same.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV32.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Neither stage receives a destination, and the second stage's collection is returned as
        ''' it is.
        ''' </summary>
        Public Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection _
        ) As DataObjectV32.Device.UserAuth.CUserInfoCollection
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim objV32 As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection

            objV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CUser.CreateCollection(objV30)

            Return objV32
        End Function

        Public Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As DataObjectV32.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer) _
        As Integer

            ' The whole V30 collection is created from sourceList first. The V30-to-V32
            ' MoveCollection then receives destList and intStartIndex, and its integer result is
            ' passed back unchanged.
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            objV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return DataConvertV34.UnityToUnity.V30toV32.UserAuth.CUser.MoveCollection(objV30, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is taken ByVal, so if the second stage replaces its destination object, the caller
        ''' does not see the new object and must use the returned one.
        ''' </summary>
        Public Shared Function ConvertItem( _
         ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, _
         ByVal dest As DataObjectV32.Device.UserAuth.CUserInfo _
         ) As DataObjectV32.Device.UserAuth.CUserInfo
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.CUserInfo
            Dim objV32 As v3.DataObjectV32.Device.UserAuth.CUserInfo

            objV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CUser.ConvertItem(objV30, dest)

            Return objV32
        End Function

        ''' <summary>
        ''' Converts the authentication user setting part with the same two stages, and the caller's
        ''' dest is seen only by the V30-to-V32 step.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
        ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting _
        ) As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objV32 As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting

            objV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CUser.ConvertAuthUserSetting(objV30, dest)

            Return objV32
        End Function

        ''' <summary>
        ''' This method has the same parameter types as CTrack.ConvertTypeCounter but is routed
        ''' through the CUser converters of both stages.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter _
        ) As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim objV32 As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            objV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CUser.ConvertTypeCounter(objV30, dest)

            Return objV32
        End Function

        Public Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter _
        ) As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim objV32 As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            objV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CUser.ConvertSizeCounter(objV30, dest)

            Return objV32
        End Function

    End Class
End Namespace
