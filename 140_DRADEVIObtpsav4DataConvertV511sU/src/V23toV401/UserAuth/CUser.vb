' Converts user-information data from DataObjectV23 to DataObjectV401: collections, single items,
' the auth user setting, and type and size counters. Every call forwards unchanged to the
' same-named method of DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser. Unlike
' V23toV34.UserAuth.CUser, which goes through an intermediate V30 object, there is a single hop
' and no intermediate object. No state is kept between calls.
Namespace V23toV401.UserAuth

    '*********************************************************************************
    ' * 
    ' * Class for Convert
    ' * 
    ' * [4.0.0.0]  '13/07/26
    ' * 
    ' *********************************************************************************/
    Public Class CUser

#Region "Create "

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection

            ' The new collection comes straight from the callee; nothing is added or checked here.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.CreateCollection(sourceList)

        End Function

#End Region

#Region "MoveCollection "

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' destList and intStartIndex pass through, and the callee's count is returned
            ' unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function

#End Region

#Region "ConvertItem "

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo

            ' dest is ByVal, unlike the other methods, so only the return value reliably carries
            ' the converted user info back.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertItem(source, dest)

        End Function

#End Region

#Region "ConvertAuthUserSetting "

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest stays ByRef, so the caller keeps the callee's handling of its destination
            ' object.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

#End Region

#Region "ConvertTypeCounter "

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter

            ' Goes to the CUser converter; CTrack in this namespace has a same-signature method
            ' that uses its own converter.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

#End Region

#Region "ConvertSizeCounter "

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

            ' As with ConvertTypeCounter, this is the CUser path, separate from
            ' CTrack.ConvertSizeCounter.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function

#End Region

    End Class

End Namespace
