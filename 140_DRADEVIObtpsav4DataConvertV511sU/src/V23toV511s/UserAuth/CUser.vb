Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device

Namespace V23toV511s.UserAuth

''' <summary>
''' Provides methods to convert CUser data objects to V5.11s format.
''' </summary>
Public Class CUser

#Region "CreateCollection"
    ''' <summary>Creates a new collection and converts the data from V23 to V5.11s format.</summary>
    ''' <param name="sourceList">The collection of V23 items to convert</param>
    ''' <returns>The collection of converted V5.11s items</returns>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DataObjectV511s.Device.UserAuth.CUserInfoCollection
        ' User data follows the same path as tracking data: V2.3 to V3.0 in the v3 converter, then
        ' V3.0 to V5.11s here. Neither step is skipped, even when no fields differ.
        Dim destItemCol As DataObjectV511s.Device.UserAuth.CUserInfoCollection
        Dim tempItemCol As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

        ' A fresh V3.0 collection holds every source user, and it is discarded after the second
        ' step.
        tempItemCol = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        destItemCol = UnityToUnity.V30toV511s.UserAuth.CUser.CreateCollection(tempItemCol)

        Return destItemCol
    End Function
#End Region

#Region "MoveCollection"
    ''' <summary>Moves the new collection and converts the data from V23 to V5.11s format.</summary>
    ''' <param name="sourceList">The collection of V23 items to convert</param>
    ''' <param name="destList">The collection of converted V5.11s converted items</param>
    ''' <param name="intStartIndex">The source collections start index</param>
    ''' <returns>The position to continue</returns>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV511s.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intNextIndex As Integer
        Dim tempItemCol As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

        ' All of sourceList is converted before intStartIndex is considered, so the cost is the
        ' same for any start position.
        tempItemCol = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        ' The start index counts positions in the V3.0 collection. It lines up with sourceList
        ' only while the first step keeps item order. The next index is returned unchanged from
        ' the second step.
        intNextIndex = UnityToUnity.V30toV511s.UserAuth.CUser.MoveCollection(tempItemCol, destList, intStartIndex)
        Return intNextIndex
    End Function
#End Region

#Region "Item"
    ''' <summary>Converts the data from V23 to V5.11s format of a single CUserInfo item.</summary>
    ''' <param name="source">The V23 item to convert</param>
    ''' <param name="dest">The converted V5.11s item</param>
    ''' <returns>The converted V5.11s item</returns>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV511s.Device.UserAuth.CUserInfo) As DataObjectV511s.Device.UserAuth.CUserInfo
        Dim destParam As DataObjectV511s.Device.UserAuth.CUserInfo
        Dim tempParam As v3.DataObjectV30.Device.UserAuth.CUserInfo

        ' Nothing is passed as the target because the caller's dest has the V5.11s type and cannot
        ' take the V3.0 item.
        tempParam = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
        ' Only this step receives dest. Whether it is filled or a new object is returned is
        ' decided there, so the return value is the result to use.
        destParam = UnityToUnity.V30toV511s.UserAuth.CUser.ConvertItem(tempParam, dest)

        Return destParam
    End Function
#End Region

#Region "AuthUserSetting"
    ''' <summary>Converts the data from V23 to V5.11s format of a single CAuthUserSetting item.</summary>
    ''' <param name="source">The V23 item to convert.</param>
    ''' <returns>The converted V5.11s item</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting
        Dim destParam As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting
        Dim tempParam As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is not given to the V2.3-to-V3.0 step. It is forwarded unchanged to the final
        ' conversion.
        tempParam = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
        destParam = UnityToUnity.V30toV511s.UserAuth.CUser.ConvertAuthUserSetting(tempParam, dest)

        Return destParam
    End Function
#End Region

#Region "CTypeCounter"
    ''' <summary>Converts the data from V23 to V5.11s format of a single CTypeCounter item.</summary>
    ''' <param name="source">The V23 item to convert.</param>
    ''' <returns>The converted V5.11s item</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
        Dim destParam As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
        Dim tempParam As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        ' The type counter goes through the same V3.0 stage as every other user parameter.
        tempParam = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        destParam = UnityToUnity.V30toV511s.UserAuth.CUser.ConvertTypeCounter(tempParam, dest)

        Return destParam
    End Function
#End Region

#Region "CSizeCounter"
    ''' <summary>Converts the data from V23 to V5.11s format of a single CSizeCounter item.</summary>
    ''' <param name="source">The V23 item to convert.</param>
    ''' <returns>The converted V5.11s item</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
        Dim destParam As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
        Dim tempParam As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        ' The first step gets Nothing, and dest is left to the V3.0-to-V5.11s step.
        tempParam = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        destParam = UnityToUnity.V30toV511s.UserAuth.CUser.ConvertSizeCounter(tempParam, dest)

        Return destParam
    End Function
#End Region

End Class
End Namespace
