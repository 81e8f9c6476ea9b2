Namespace V31toV32.UserAuth
''' <summary>
''' Converts user data to V32, not V40, by forwarding to v3.DataConvertV32. Calls are fully
''' qualified because the class name matches the target.
''' </summary>
Public Class CUser

#Region "function"
    ''' <summary>
    ''' [Method]Create collection
    ''' </summary>
    ''' <param name="sourceList">Collection data</param>
    ''' <returns>Collection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
        ' The source collection is handed over whole. An empty or null collection is left to the
        ' V32 converter.
        Dim destCollection As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection = v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CUser.CreateCollection(sourceList)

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
     ByRef destList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
     ByVal intStartIndex As Integer) As Integer

        ' destList is ByRef and intStartIndex passes through unchanged. The returned count comes
        ' straight from the V32 converter.
        Dim count As Integer = v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        Return count
    End Function

    ''' <summary>
    ''' [Method]Convert V31 item data to V32 item 
    ''' </summary>
    ''' <param name="source">source</param>
    ''' <param name="dest">dest</param>
    ''' <returns>Item</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CUserInfo, dest As v3.DataObjectV32.Device.UserAuth.CUserInfo) As v3.DataObjectV32.Device.UserAuth.CUserInfo

        ' dest is passed by value here. A replacement made by the target converter shows only in
        ' the returned item, not in the caller's variable.
        Dim item As v3.DataObjectV32.Device.UserAuth.CUserInfo = v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CUser.ConvertItem(source, dest)
        Return item
    End Function

    ''' <summary>
    ''' objV32AuthUserSetting is ByRef, so an object assigned by the V32 converter replaces the
    ''' caller's variable.
    ''' </summary>
    Public Overloads Shared Function ConvertAuthUserSetting( _
        ByVal objV31AuthUserSetting As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV32AuthUserSetting As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting

        Dim authUserSetting As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting = v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CUser.ConvertAuthUserSetting(objV31AuthUserSetting, objV32AuthUserSetting)

        Return authUserSetting
    End Function


    ''' <summary>
    ''' [Method]Convert user type counter  
    ''' </summary>
    ''' <param name="objV31UserTypeCounter">V31 user type counter</param>
    ''' <param name="objV32UserTypeCounter">V32 user type counter</param>
    ''' <returns>V32 user type counter</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter( _
        ByVal objV31UserTypeCounter As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef objV32UserTypeCounter As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As  _
        v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

        ' These counters go to CUser's converter rather than CTrack's, though the V31 and V32
        ' types are the same in both classes.
        Dim typeCounter As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CUser.ConvertTypeCounter(objV31UserTypeCounter, objV32UserTypeCounter)

        Return typeCounter
    End Function

    ''' <summary>
    ''' [Method]Convert user size counter  
    ''' </summary>
    ''' <param name="objV31UserSizeCounter">V31 user size counter</param>
    ''' <param name="objV32UserSizeCounter">V32 user size counter</param>
    ''' <returns>V32 user size counter</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter( _
        ByVal objV31UserSizeCounter As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef objV32UserSizeCounter As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As  _
        v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

        ' The same ByRef rule as in ConvertTypeCounter applies to objV32UserSizeCounter.
        Dim sizeCounter As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV32.UnityToUnity.V31toV32.UserAuth.CUser.ConvertSizeCounter(objV31UserSizeCounter, objV32UserSizeCounter)

        Return sizeCounter
    End Function

#End Region

End Class
End Namespace
