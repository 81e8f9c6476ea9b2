Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth

Namespace V20toV30.UserAuth
    ''' <summary>
    ''' Chains two existing converters, V20 to V23 and then V23 to V30. No V20 to V30 mapping is
    ''' done here, so any change to a field belongs in one of those steps.
    ''' </summary>
    Public Class CUser

#Region " Methods "

        ''' -----------------------------------------------
        ''' <summary>
        '''     Create Collection V30 object from V20 object.
        ''' </summary>
        ''' <param name="sourceList">data V20 object.</param>
        ''' <returns>New V30 object.</returns>
        ''' -----------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim objResult As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            'V20 -> V23
            Dim list_v23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' The V23 collection is a temporary built fresh from sourceList. Only the second step
            ' produces what the caller receives.
            list_v23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

            'V23-> V30
            objResult = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(list_v23)

            'Return
            Return objResult
        End Function 'CreateCollection

        ''' <summary>
        ''' copy V20 object to V30 objects without creating new object.
        ''' </summary>
        ''' <param name="sourceList">[in] V20 object</param>
        ''' <param name="destList">[in,out] V30 object</param>
        ''' <param name="intStartIndex">start index of array to copy begin</param>
        ''' <returns>count of item moved</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim intResult As Integer

            'V20 -> V23
            Dim list_v23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' sourceList is first copied into a new V23 collection. destList is not touched until
            ' the V23 to V30 step.
            list_v23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

            'V23-> V30
            intResult = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(list_v23, destList, intStartIndex)


            ' The count comes from the V23 to V30 move: the items placed into destList starting at
            ' intStartIndex.
            Return intResult

        End Function

        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     Copy ConvertItem V20 object to V30 object. 
        ''' </summary>
        ''' <param name="source">
        '''     [in] V20 object
        ''' </param>
        ''' <param name="dest">
        '''     [in,out] V30 object
        ''' </param>
        ''' <returns>
        '''      V30 object
        ''' </returns>
        '''------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo


            'V20 -> V23
            Dim V23obj As v2.DataObjectV23.Device.UserAuth.CUserInfo
            ' Passing Nothing as dest makes the V20 to V23 step build its own intermediate object.
            ' Only the last step gets the caller's dest.
            V23obj = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)

            'V23 -> V30
            Dim return_value As v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' dest is ByVal here, so if the last step returns a different object the caller's
            ' variable is not updated. Callers must use the return value.
            return_value = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(V23obj, dest)

            Return return_value
        End Function 'ConvertItem

        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     Copy ConvertItem AuthUserSetting from V20 object to V30 object. 
        ''' </summary>
        ''' <param name="source">
        '''     [in] V20 object
        ''' </param>
        ''' <param name="dest">
        '''     [in,out] V30 object
        ''' </param>
        ''' <returns>
        '''      V30 object
        ''' </returns>
        '''------------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            'V20 -> V23
            Dim V23obj As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            ' The intermediate V23 setting is always new. The caller's dest is handed only to the
            ' V23 to V30 step.
            V23obj = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            'V23 -> V30
            Dim return_value As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' The returned object comes from this step. dest is not reassigned in this method, so
            ' rely on the return value.
            return_value = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(V23obj, dest)

            Return return_value
        End Function ' ConvertAuthUserSetting

        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     Copy ConvertItem TypeCounter from V20 object to V30 object. 
        ''' </summary>
        ''' <param name="source">
        '''     [in] V20 object
        ''' </param>
        ''' <param name="dest">
        '''     [in,out] V30 object
        ''' </param>
        ''' <returns>
        '''      V30 object
        ''' </returns>
        '''------------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            'V20 -> V23
            Dim V23obj As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' This uses the same pattern for the type counter: a fresh V23 intermediate, with dest
            ' used only by the V23 to V30 step.
            V23obj = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            'V23 -> V30
            Dim return_value As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            return_value = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(V23obj, dest)

            Return return_value


        End Function 'ConvertTypeCounter


        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     Copy ConvertItem SizeCounter from V20 object to V30 object. 
        ''' </summary>
        ''' <param name="source">
        '''     [in] V20 object
        ''' </param>
        ''' <param name="dest">
        '''     [in,out] V30 object
        ''' </param>
        ''' <returns>
        '''      V30 object
        ''' </returns>
        '''------------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            'V20 -> V23
            Dim V23obj As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ' This uses the same pattern for the size counter: a fresh V23 intermediate, with dest
            ' used only by the V23 to V30 step.
            V23obj = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            'V23 -> V30
            Dim return_value As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            return_value = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(V23obj, dest)

            Return return_value

        End Function 'ConvertSizeCounter


#End Region ' Methods

    End Class 'CUser
End Namespace
