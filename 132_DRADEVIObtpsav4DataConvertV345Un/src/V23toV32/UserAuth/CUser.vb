' Converts user-authentication user records and their parameters from V23 to V32 in two stages.
' Each method calls the matching V23toV30.UserAuth.CUser converter to produce V30 objects, then
' feeds those into V30toV32.UserAuth.CUser. The counter conversions go through the CUser step
' converters, not the track ones, even though the V23 and V32 counter types have the same names as
' in CTrack. The class holds no state, and no call depends on another having run first.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV345.Unity

Namespace V23toV32.UserAuth

    Public Class CUser


        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
            Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' Step one: the complete V23 list is turned into a V30 collection. The V32 conversion
            ' below sees only this intermediate, never sourceList itself.
            V30 = V23toV30.UserAuth.CUser.CreateCollection(sourceList)


            Dim V32 As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
            V32 = V30toV32.UserAuth.CUser.CreateCollection(V30)
            Return (V32)

        End Function


        ''' <summary>
        ''' Builds a full V30 collection, then lets the V30toV32 step place its items into the
        ''' caller's destList from intStartIndex. The Integer from that step is returned as-is, and
        ''' destList is ByRef so the step may swap it.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            V30 = V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            Return (V30toV32.UserAuth.CUser.MoveCollection(V30, destList, intStartIndex))

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo

            Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' A Nothing destination means the V23toV30 step supplies the intermediate item itself
            ' through its return value.
            V30 = V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)


            ' Because dest is ByVal, any replacement object the V32 step creates is visible to the
            ' caller only through this returned value.
            Return (V30toV32.UserAuth.CUser.ConvertItem(V30, dest))

        End Function


        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting

            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim objDest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' The V30 setting starts as Nothing, and the first step's return value replaces it.
            objV30 = V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objSource, objV30)
            ' The caller's dest is forwarded ByRef, so whatever the V30toV32 step stores in it
            ' reaches the caller directly as well as through the return value.
            objDest = V30toV32.UserAuth.CUser.ConvertAuthUserSetting(objV30, dest)

            Return (objDest)
        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                             ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim objDest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Type counters take the same route as ConvertAuthUserSetting: V30 result from the
            ' first step, and the caller's dest ByRef into the second.
            objV30 = V23toV30.UserAuth.CUser.ConvertTypeCounter(objSource, objV30)
            objDest = V30toV32.UserAuth.CUser.ConvertTypeCounter(objV30, dest)

            Return (objDest)
        End Function


        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim objDest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Size counters are handled identically, again through the CUser step converters.
            objV30 = V23toV30.UserAuth.CUser.ConvertSizeCounter(objSource, objV30)
            objDest = V30toV32.UserAuth.CUser.ConvertSizeCounter(objV30, dest)

            Return (objDest)
        End Function


    End Class
End Namespace
