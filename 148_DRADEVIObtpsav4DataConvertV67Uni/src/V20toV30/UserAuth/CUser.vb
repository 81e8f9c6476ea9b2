Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.Common.Common

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV30.UserAuth
    ''' <summary>
    ''' EXECUTE: Copy data from V20 to V30
    ''' </summary>
    Public Class CUser


        ''' <summary>
        ''' USE FOR CREATE COLLECTION
        ''' </summary>
        ''' <param name="sourceList"></param>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' There is no direct V20 to V30 collection converter, so the user list is first
            ' rebuilt as a V23 collection.
            Dim oUserInfoCollection As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            ' The result of the V23 to V30 step is returned as it stands.
            Return UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(oUserInfoCollection)

        End Function

        ''' <summary>
        ''' USE FOR MOVE COLLECTION
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer


            ' The V20 list is not moved directly. It is converted into a V23 collection first,
            ' because the V23 to V30 move takes a V23 list.
            Dim oUserInfoCollection As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            ' Only this step writes into destList, starting at intStartIndex. Its Integer result
            ' is passed back unchanged to the caller.
            Return UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(oUserInfoCollection, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' Convert data form CUserInfo V20 to V30
        ''' </summary>
        ''' <param name="source" out="false">  data ver 20</param>
        ''' <param name="dest" out="true"> data ver 30</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' Here dest is ByVal, unlike the setting and counter converters. If the final step
            ' replaces the object, the caller's variable is not updated, so callers must use the
            ' return value.
            Dim temp As v2.DataObjectV23.Device.UserAuth.CUserInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            Return UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(temp, dest)
        End Function

        ''' <summary>
        ''' Convert data from CAuthUserSetting V20 to V30
        ''' </summary>
        ''' <param name="source" out="false">  data v20</param>
        ''' <param name="dest" out="true"> data v30</param>
        Public Shared Function ConvertAuthUserSetting( _
                                     ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                     ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            ' The user setting goes from V20 to V23 into a temporary built with Nothing as
            ' destination, then from V23 to V30 into dest.
            Dim temp As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Return UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(temp, dest)

        End Function

        ''' <summary>
        ''' Convert data from CTypeCounter V20 to V30
        ''' </summary>
        ''' <param name="source" out="false">  data v20</param>
        ''' <param name="dest" out="true"> data v30</param>
        Public Shared Function ConvertTypeCounter( _
                                      ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                      ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' The type counter uses the same chain: a V23 temporary first, then V23 to V30 into
            ' dest.
            Dim temp As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(temp, dest)

        End Function

        ''' <summary>
        ''' Convert data from CSizeCounter V20 to V30
        ''' </summary>
        ''' <param name="source" out="false">  data V20</param>
        ''' <param name="dest" out="true"> data V30</param>
        Public Shared Function ConvertSizeCounter( _
                                      ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                      ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' The size counter uses the same chain: a V23 temporary first, then V23 to V30 into
            ' dest.
            Dim temp As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(temp, dest)

        End Function

    End Class
End Namespace
