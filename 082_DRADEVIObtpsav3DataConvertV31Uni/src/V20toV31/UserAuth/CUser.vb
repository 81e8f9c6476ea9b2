' Converts user-authentication user records and their settings from the V20 object model to V31 by
' composing the V20toV23, V23toV30 and V30toV31 user converters. Every method runs the input
' through all three hops in that order. The innermost call supplies the V23 form, and that feeds
' the V30 step. Only the outermost V31 step receives anything the caller passes as a destination.
' Nothing is cached, and each call reconverts from scratch.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV31.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Returns a brand-new V31 user collection; the V23 and V30 collections created on the way
        ''' are local and dropped on return.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection

            Dim retList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection
            Dim destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            retList = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.UserAuth.CUser.CreateCollection(destList)

            Return retList

        End Function

        ''' <summary>
        ''' Fills the caller's V31 collection from position intStartIndex and passes back the
        ''' integer result of the V30toV31 MoveCollection unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intRet As Integer
            ' Every source user is converted to V30 up front, even when the final move uses only
            ' part of the list starting at intStartIndex.
            Dim v30CUserList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            intRet = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.UserAuth.CUser.MoveCollection(v30CUserList, destList, intStartIndex)

            Return intRet

        End Function

        ''' <summary>
        ''' dest is ByVal, so a replacement made by the final hop is visible to the caller only as
        ''' the return value, not through the argument.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo

            ' Passing Nothing to the V20toV23 and V23toV30 steps makes each of them create its own
            ' intermediate object; the caller's dest is used only by V30toV31.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' Authenticated-user settings go through the same three hops; the ByRef dest is forwarded
        ''' only to the final V31 converter.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' Per-user type counters use the same chain, with fresh intermediate objects at V23 and
        ''' V30.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' Per-user size counters use the same chain, with fresh intermediate objects at V23 and
        ''' V30.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function

    End Class

End Namespace
