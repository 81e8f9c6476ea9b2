' Converts v2 user records, user collections, authenticated-user settings, and type and size
' counters to v4 through the same three hops used for tracks: V20 to V23, V23 to V30, then V30 to
' V40. Each hop takes the previous hop's output, and every hop goes through a CUser converter,
' never a CTrack one. Intermediate hops receive Nothing as destination, and the caller's
' destination, list or start index reaches only the V30-to-V40 converter.
Namespace V20toV40.UserAuth
''' <summary>
''' 構造体を変換するCUserクラスです。
''' </summary>
''' <remarks></remarks>
Public Class CUser

    ''' <summary>
    ''' Creates a fresh v4 user collection; the V23 and V30 collections produced on the way are only
    ''' local intermediates.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As DataObjectV40.Device.UserAuth.CUserInfoCollection
        Dim intallRet As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        intallRet = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

        Dim destList As DataObjectV40.Device.UserAuth.CUserInfoCollection
        destList = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV40.UserAuth.CUser.CreateCollection(intallRet)

        Return destList
    End Function

    ''' <summary>
    ''' Puts converted users into the caller's destList from intStartIndex. The source is first
    ''' turned into a complete V30 collection, so the whole source list is converted even though
    ''' only the last step writes into destList.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                            ByRef destList As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                            ByVal intStartIndex As Integer) As Integer
        Dim intallRet As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        intallRet = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

        Dim intRet As Integer
        ' Returns whatever integer the V30-to-V40 MoveCollection reports, without checking or
        ' adjusting it.
        intRet = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV40.UserAuth.CUser.MoveCollection(intallRet, destList, intStartIndex)

        Return intRet
    End Function

    ''' <summary>
    ''' Here dest is ByVal, while the setting and counter converters below take it ByRef. A
    ''' replacement made by the final converter therefore reaches the caller only through the
    ''' returned object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                                        ByVal dest As DataObjectV40.Device.UserAuth.CUserInfo) _
                                      As DataObjectV40.Device.UserAuth.CUserInfo

        Dim v30Ret As v3.DataObjectV30.Device.UserAuth.CUserInfo
        ' In this nested call, the V20-to-V23 result goes straight into the V23-to-V30 step
        ' without a named intermediate.
        v30Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem _
        (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

        Dim v40Ret As DataObjectV40.Device.UserAuth.CUserInfo
        v40Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV40.UserAuth.CUser.ConvertItem(v30Ret, dest)

        Return v40Ret
    End Function


    ''' <summary>
    ''' This chain handles the authenticated-user setting, and the v23Ret and v30Ret locals show the
    ''' type at each stage.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                   As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

        Dim v23Ret As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        v23Ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

        Dim v30Ret As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        v30Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(v23Ret, Nothing)

        Dim v40Ret As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
        v40Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV40.UserAuth.CUser.ConvertAuthUserSetting(v30Ret, dest)

        Return v40Ret
    End Function

    ''' <summary>
    ''' This takes the same parameter types as CTrack.ConvertTypeCounter, but each hop here calls
    ''' the CUser converter of that version.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) _
                                              As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

        Dim v23Ret As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        v23Ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

        Dim v30Ret As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        v30Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(v23Ret, Nothing)

        Dim v40Ret As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        v40Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV40.UserAuth.CUser.ConvertTypeCounter(v30Ret, dest)

        Return v40Ret
    End Function

    ''' <summary>
    ''' The size counter chain goes through the CUser converters, and dest is passed only into the
    ''' final V30-to-V40 call.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                             ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) _
                                             As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

        Dim v23Ret As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        v23Ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

        Dim v30Ret As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        v30Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(v23Ret, Nothing)

        Dim v40Ret As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        v40Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV40.UserAuth.CUser.ConvertSizeCounter(v30Ret, dest)

        Return v40Ret
    End Function
End Class
End Namespace
