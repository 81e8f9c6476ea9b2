Namespace V31toV40.UserAuth
''' <summary>
''' Forwards user conversion to the V40 converter. The class name matches the target, so calls are
''' fully qualified to avoid recursion.
''' </summary>
Public Class CUser

#Region "function"
    ''' <summary>
    ''' [Method]Create collection
    ''' </summary>
    ''' <param name="sourceList">Collection data</param>
    ''' <returns>Collection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
        ' The source collection is handed over whole. An empty or null collection is left to the
        ' target converter.
        Dim destCollection As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection = v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CUser.CreateCollection(sourceList)

        Return destCollection
    End Function

    ''' <summary>
    ''' [Method]Copy collection
    ''' </summary>
    ''' <param name="sourceList">source collection</param>
    ''' <param name="destList">destination collection</param>
    ''' <param name="intStartIndex">start index</param>
    ''' <returns>total number of copied data</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection( _
     ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
     ByRef destList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, _
     ByVal intStartIndex As Integer) As Integer

        ' destList is ByRef and intStartIndex passes through unchanged. The returned count comes
        ' straight from the target converter.
        Dim count As Integer = v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        Return count
    End Function

    ''' <summary>
    ''' [Method]Convert V31 item data to V40 item 
    ''' </summary>
    ''' <param name="source">source</param>
    ''' <param name="dest">dest</param>
    ''' <returns>Item</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CUserInfo, dest As v4.DataObjectV40.Device.UserAuth.CUserInfo) As v4.DataObjectV40.Device.UserAuth.CUserInfo

        ' Unlike the other methods, dest is passed by value here. A replacement made by the target
        ' converter shows only in the returned item, not in the caller's variable.
        Dim item As v4.DataObjectV40.Device.UserAuth.CUserInfo = v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CUser.ConvertItem(source, dest)
        Return item
    End Function

    ''' <summary>
    ''' objV40AuthUserSetting is ByRef, so an object assigned by the target converter replaces the
    ''' caller's variable.
    ''' </summary>
    Public Overloads Shared Function ConvertAuthUserSetting( _
        ByVal objV31AuthUserSetting As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV40AuthUserSetting As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

        Dim authUserSetting As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting = v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CUser.ConvertAuthUserSetting(objV31AuthUserSetting, objV40AuthUserSetting)

        Return authUserSetting
    End Function


    ''' <summary>
    ''' [Method]Convert user type counter  
    ''' </summary>
    ''' <param name="objV31UserTypeCounter">V31 user type counter</param>
    ''' <param name="objV40UserTypeCounter">V40 user type counter</param>
    ''' <returns>V40 user type counter</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter( _
        ByVal objV31UserTypeCounter As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef objV40UserTypeCounter As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As  _
        v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

        ' These counters go to CUser's converter rather than CTrack's, though the V31 and V40
        ' types are the same in both classes.
        Dim typeCounter As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CUser.ConvertTypeCounter(objV31UserTypeCounter, objV40UserTypeCounter)

        Return typeCounter
    End Function

    ''' <summary>
    ''' [Method]Convert user size counter  
    ''' </summary>
    ''' <param name="objV31UserSizeCounter">V31 user size counter</param>
    ''' <param name="objV40UserSizeCounter">V40 user size counter</param>
    ''' <returns>V40 user size counter</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter( _
        ByVal objV31UserSizeCounter As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef objV40UserSizeCounter As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As  _
        v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

        ' The same ByRef rule as in ConvertTypeCounter applies to objV40UserSizeCounter.
        Dim sizeCounter As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CUser.ConvertSizeCounter(objV31UserSizeCounter, objV40UserSizeCounter)

        Return sizeCounter
    End Function

#End Region

End Class
End Namespace
