' Converts v2 user-authentication data into the V30 model by chaining two existing converters; the
' data covered is user collections, single users, auth-user settings, type counters and size
' counters. Each method first runs the v2-to-V23 converter, then hands that V23 result to the
' V23-to-V30 converter in DataConvertV42. Every method is shared and keeps the intermediate V23
' object only in a local, so nothing is kept between calls. The calls are fully qualified because
' both converter classes are also named CUser, so an unqualified CUser here would resolve to this
' class itself.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth

Namespace V20toV30.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Builds a new V30 collection in two steps: the whole v2 list is first turned into a V23
        ''' collection, and only that intermediate is passed on, so the V30 stage never sees the v2
        ''' objects.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            Dim clsSourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim clsObjectList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            clsSourceList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            clsObjectList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(clsSourceList)

            Return clsObjectList

        End Function

        ''' <summary>
        ''' Converted users go into an existing destList starting at intStartIndex. The caller's
        ''' destList is passed ByRef down to the V23-to-V30 stage, and the end index returned is
        ''' whatever that stage reports.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim clsSourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim intEndIndex As Integer
            clsSourceList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            intEndIndex = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(clsSourceList, destList, intStartIndex)
            Return intEndIndex
        End Function

        ''' <summary>
        ''' Unlike the other methods here, dest is taken ByVal, so a replacement of dest inside the
        ''' V30 stage cannot change the caller's variable, and the caller must use the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

            Dim clsObjectList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            Dim objTempV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
            ' The intermediate V23 user is requested with a Nothing destination, so the caller's
            ' dest is handed only to the second stage.
            objTempV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo))
            clsObjectList = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(objTempV23, dest)
            Return clsObjectList
        End Function

        ''' <summary>
        ''' The V30 result is returned but not assigned to dest here. Because dest is passed ByRef
        ''' to the V30 stage, any change to the caller's variable comes only from that stage.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            Dim strCode As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim clsResult As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim clsObjectList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            strCode = source
            clsObjectList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(strCode, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting))
            clsResult = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(clsObjectList, dest)
            Return clsResult

        End Function

        ''' <summary>
        ''' The V30 stage's result is assigned back to dest before it is returned, so the caller's
        ''' variable and the return value end up the same.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim strCode As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim clsObjectList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            strCode = source
            clsObjectList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(strCode, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter))
            dest = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(clsObjectList, dest)
            Return dest
        End Function

        ''' <summary>
        ''' Same two-stage path as ConvertTypeCounter, applied to size counters: the V23 stage gets
        ''' a Nothing destination, then the V30 stage gets the caller's dest, and its result
        ''' overwrites dest.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim strCode As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim clsObjectList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            strCode = source
            clsObjectList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(strCode, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter))
            dest = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(clsObjectList, dest)
            Return dest
        End Function
    End Class
End Namespace
