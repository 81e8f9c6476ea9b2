' Converts user-authentication data from the V2.3 object model to V3.2 by chaining two existing
' converters. Each public method first runs the V2.3-to-V3.0 converter of the same name. It then
' feeds that V3.0 result to the V3.0-to-V3.2 converter. The V3.0 objects are only intermediates
' and never leave a method. No state is kept between calls, so the methods can be used in any
' order. Only the second stage ever sees a caller-supplied destination.
Namespace V23toV32.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Convert V2.3 Collection to V3.2 Collection
        ''' </summary>
        ''' <param name="sourceList">Source Collection</param>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) _
               As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
            Dim objList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection

            ' Holds the V3.0 intermediate collection built from sourceList, so the V3.0-to-V3.2
            ' converter gets input of the type it accepts.
            Dim objListV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection


            ' *************************************
            ' Convert V2.3 Collection to V3.2 Collection
            ' *************************************
            objListV30 = UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' No check sits between the two stages, so whatever the first stage returns goes
            ' straight into the second, including an empty collection.
            objList = UnityToUnity.V30toV32.UserAuth.CUser.CreateCollection(objListV30)


            Return objList

        End Function

        ''' <summary>
        ''' Move items from V2.3 Collection to V3.2 collection
        ''' </summary>
        ''' <param name="sourceList">V2.3 Collection (source)</param>
        ''' <param name="destList">V3.2 Collection (destination)</param>
        ''' <param name="intStartIndex">Information of the last item is index.</param>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                               ByVal intStartIndex As Integer) As Integer


            ' *************************************
            ' Convert V2.3 Collection to V3.0 Collection
            ' *************************************
            Dim objListV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
                    UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)


            ' *************************************
            ' Push items in source collection into destination collection
            ' *************************************
            Dim intRet As Integer = UnityToUnity.V30toV32.UserAuth.CUser.MoveCollection( _
                objListV30, destList, intStartIndex)

            ' The returned Integer is exactly what the V3.0-to-V3.2 MoveCollection reports, and
            ' intStartIndex reaches it unchanged. destList is ByRef here, but a replacement made
            ' downstream reaches the caller only if that converter also takes it by reference.
            Return intRet

        End Function

        ''' <summary>
        ''' Convert one item of V2.3 type to V3.2 type
        ''' </summary>
        ''' <param name="source">Source Item</param>
        ''' <param name="dest">Destination Item</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV32.Device.UserAuth.CUserInfo) _
                                        As v3.DataObjectV32.Device.UserAuth.CUserInfo

            ' Convert V2.3 Item to V3.0 Item
            Dim xDest As v3.DataObjectV30.Device.UserAuth.CUserInfo = UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            ' The first stage gets Nothing as its destination, so the V3.0 object is whatever that
            ' converter returns. Because dest is ByVal in this method, a replacement made by the
            ' second stage reaches the caller only through the return value.
            Return UnityToUnity.V30toV32.UserAuth.CUser.ConvertItem(xDest, dest)
        End Function



        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) _
          As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            Dim Results As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            Dim temp As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' The authentication user settings take the same two-stage path: Nothing to the V3.0
            ' stage, and the caller's dest only to the V3.2 stage.
            temp = UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Results = UnityToUnity.V30toV32.UserAuth.CUser.ConvertAuthUserSetting(temp, dest)
            Return Results
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) _
         As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            Dim Results As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            Dim temp As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters use the identical chain, and the V3.0 temp object is discarded once
            ' the second stage returns.
            temp = UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Results = UnityToUnity.V30toV32.UserAuth.CUser.ConvertTypeCounter(temp, dest)
            Return Results
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) _
            As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            Dim Results As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            Dim temp As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the same chain, and an exception from either stage propagates
            ' to the caller unhandled.
            temp = UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Results = UnityToUnity.V30toV32.UserAuth.CUser.ConvertSizeCounter(temp, dest)
            Return Results
        End Function
    End Class
End Namespace
