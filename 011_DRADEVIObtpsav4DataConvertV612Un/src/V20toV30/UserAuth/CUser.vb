' Converts user information, per-user authentication settings, and the user type and size counters
' from V20 to V30. Each method first sends its input through the V20-to-V23 CUser converter and
' then through the V23-to-V30 CUser converter. The collection methods always rebuild the whole
' source list in V23 form before the V30 side acts. The single-object methods keep the
' intermediate V23 value local and give the caller's destination only to the final stage, so the
' V30 result reflects only what survived the V23 step.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V20toV30.UserAuth
    Public Class CUser

#Region "User Information management"

        ''' <summary>
        ''' Create new CUserInfoCollection instance
        ''' </summary>
        ''' <returns>CUserInfoCollection instance</returns>
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The V23 collection is a temporary. The returned V30 collection is whatever the
            ' V23-to-V30 CreateCollection builds from it.
            Dim sourceToV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceToV23)
        End Function

        ''' <summary>
        ''' Move the CUserInfoCollection data to V30 CUserInfoCollection
        ''' </summary>
        ''' <param name="sourceList">data to convert</param>
        ''' <param name="destList">Data after converting</param>
        ''' <param name="intStartIndex">index data start convert</param>
        ''' <returns>Convert point</returns>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection,
                                              ByVal intStartIndex As Integer) As Integer
            ' Moving also starts by converting the entire V20 list, so work and allocations scale
            ' with the full list, not with the part from intStartIndex on.
            Dim sourceToV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            ' The start index is applied to the V23 collection, so it means a position after the
            ' V20-to-V23 step. The return value comes straight from the V30 move.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceToV23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert USER man information data
        ''' </summary>
        ''' <param name="source">data to convert</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>Data after converting</returns>
        Public Shared Function ConvertItem(ByVal source As CUserInfo,
                                           ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' dest is ByVal in this method, so a replacement object made by the final stage is
            ' visible to the caller only through the return value. The V23 step gets Nothing as
            ' its destination.
            Dim sourceToV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            ' Only this stage receives the caller's dest, so a partly filled dest can be affected
            ' only here.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(sourceToV23, dest)
        End Function

#End Region

        ''' <summary>
        ''' Convert V20 auth setting
        ''' </summary>
        ''' <param name="source">data to convert</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>V30 auth setting</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting = source
            ' The auth user setting is first converted without any destination, making V23 a fresh
            ' intermediate that is discarded after this call.
            Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(sourceV20, Nothing)
            ' dest reaches only the V23-to-V30 stage, and its return value is passed through
            ' untouched.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(V23, dest)
        End Function

        ''' <summary>
        ''' Convert V30 type counter
        ''' </summary>
        ''' <param name="source">data to convert</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>V30 type counter</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = source
            ' The counter conversions call CUser's converters, not CTrack's, in both libraries, so
            ' user counters follow the user-specific rules of those classes.
            Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(sourceV20, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(V23, dest)
        End Function

        ''' <summary>
        ''' Convert V30 size counter
        ''' </summary>
        ''' <param name="source">data to convert</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>V30 size counter</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = source
            Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(sourceV20, Nothing)
            ' As with the type counter, the size counter passes through V23 with no destination,
            ' and the caller's dest is used only in this last V30 step.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(V23, dest)
        End Function

    End Class
End Namespace
