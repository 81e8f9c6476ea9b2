' Converts version 2.3 user records, their auth-user settings and their counters to version 5.3 by
' passing each through the 2.3-to-3.0 converter and then the 3.0-to-5.3 converter. The application
' option object, itself a 2.3 type, goes only to the second stage. It is used only by the
' collection, item and auth-user-setting methods; the counter methods do not take it. Each method
' returns the second stage's result as is. All members are Shared and hold no state.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV69

Namespace V23toV53.UserAuth
    Public Class CUser

#Region " Create Collection "
        ''' <summary>
        '''      version 2.3 -> version 5.3 
        ''' </summary>
        ''' <param name="sourceList">List of version 2.3 objects</param>
        ''' <param name="oAppOption">Application option</param>
        ''' <returns>Collection of version 5.3 objects</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
        ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            ' The first stage sees only sourceList; oAppOption is not needed until the 3.0-to-5.3
            ' step.
            Dim v30List As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(v30List, oAppOption)
        End Function
#End Region

#Region " Move Collection "
        ''' <summary>
        '''      version 2.3 -> version 5.3 
        ''' </summary>
        ''' <param name="sourceList">Version 2.3 object list</param>
        ''' <param name="destList">Version 5.3 object list</param>
        ''' <param name="intStartIndex">Start index of the list</param>
        ''' <param name="oAppOption">Application option</param>
        ''' <returns>Version 5.3 object list</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer, _
        ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The full source list becomes a new 3.0 collection before any moving. destList,
            ' intStartIndex and oAppOption are handed unchanged to the second stage, whose integer
            ' result is returned.
            Dim v30List As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(v30List, destList, intStartIndex, oAppOption)
        End Function
#End Region

#Region " ConvertItem "
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfo
            ' Nothing is passed as the 3.0 destination, so the intermediate comes from source
            ' alone.
            Dim v30Source As v3.DataObjectV30.Device.UserAuth.CUserInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            ' dest is ByVal in this method, so a reassignment inside the second stage cannot be
            ' seen by the caller. Only the returned object and changes to the passed object reach
            ' it.
            Return v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(v30Source, dest, oAppOption)
        End Function
#End Region

#Region " Convert Parameter "
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            ' As with the item converter, the option object is held back until the second stage.
            Dim v30Source As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(v30Source, dest, oAppOption)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' The counter converters call the user-side first and second stages, which are
            ' separate from the track-side methods of the same name. The caller's ByRef dest is
            ' passed on to the second stage.
            Dim v30Source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            Return v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(v30Source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim v30Source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            Return v4.DataConvertV69.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(v30Source, dest)
        End Function

#End Region

    End Class
End Namespace
