' Converts user data from V23 to V32 data objects: the user info collection, single user entries,
' and the auth user setting, type counter and size counter parameters. Each method calls the
' same-named member of the V23-to-V30 CUser converter and feeds its V30 result to the V30-to-V32
' CUser converter. The V30 object stays local, and the order is fixed because the second stage
' takes only V30 types. Single-object methods give the first stage a Nothing destination, so the
' caller's dest reaches only the second stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3


Namespace V23toV32.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Both stages run over the whole list, and the intermediate V30 collection goes out of
        ''' scope once the V32 collection is returned.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection) As DataObjectV32.Device.UserAuth.CUserInfoCollection

            Dim ret32 As DataObjectV32.Device.UserAuth.CUserInfoCollection
            Dim objTmp30List As DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CUser.CreateCollection(objTmp30List)

            Return ret32
        End Function

        ''' <summary>
        ''' The source is converted to V30 in full via CreateCollection, then passed with destList
        ''' and intStartIndex to the V30-to-V32 MoveCollection, whose integer result is returned as
        ''' is. Because destList is ByRef, that stage can replace the caller's collection reference.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim ret As Integer
            Dim objTmp30List As DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            ret = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CUser.MoveCollection(objTmp30List, destList, intStartIndex)

            Return ret
        End Function

        ''' <summary>
        ''' Because dest is taken ByVal, any replacement made by the second stage is seen only in
        ''' the returned object, not in the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV32.Device.UserAuth.CUserInfo) As DataObjectV32.Device.UserAuth.CUserInfo

            Dim ret32 As DataObjectV32.Device.UserAuth.CUserInfo
            Dim obj30 As DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CUser.ConvertItem(obj30, dest)

            Return ret32
        End Function

        ''' <summary>
        ''' The auth user setting follows the ConvertItem pattern: the first stage gets a Nothing
        ''' V30 destination and the caller's dest is passed to the second stage.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting

            Dim tmp23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim ret32 As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            Dim obj30 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objTmp30 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            obj30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(tmp23, objTmp30)
            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CUser.ConvertAuthUserSetting(obj30, dest)

            Return ret32
        End Function

        ''' <summary>
        ''' This has the same signature as CTrack.ConvertTypeCounter but is routed through the CUser
        ''' stage converters, so a change to one path is not picked up by the other.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            Dim tmp23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim ret32 As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            Dim obj30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim objTmp30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            obj30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(tmp23, objTmp30)
            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CUser.ConvertTypeCounter(obj30, dest)

            Return ret32
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            Dim tmp23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim ret32 As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            Dim obj30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim objTmp30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            obj30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(tmp23, objTmp30)
            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CUser.ConvertSizeCounter(obj30, dest)

            Return ret32
        End Function

    End Class

End Namespace
