' Converts V20 user data to V30 by chaining two converters. Every method first turns its V20 input
' into the V23 form through DataObj232.CUser and keeps the result in wkV70. It then gives wkV70
' and any caller destination to DataObj30_2.CUser for the V23-to-V30 step. No state is kept, so
' calls are independent, and the hop order is fixed because the second converter takes only V23
' types.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DataObj20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DataObj30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObj23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DataObj232 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth
Imports DataObj30_2 = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V23toV30.UserAuth

Namespace V20toV30.UserAuth
Public Class CUser

#Region "CreateCollection"
    ''' <summary>
    ''' V20^ÉÇ∞±›§]¢»§¨
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObj20.CUserInfoCollection) As DataObj30.CUserInfoCollection
        ' The V23 collection is built in full from sourceList before the V30 collection is built
        ' from it and returned.
        Dim wkV70 As DataObj23.CUserInfoCollection = DataObj232.CUser.CreateCollection(sourceList)
        Return DataObj30_2.CUser.CreateCollection(wkV70)
    End Function

    ''' <summary>
    ''' V20^ÉÇ∞±›§]¢»§¨
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' 0Åiç≈èâÇÕ 0 ÇèáãLÇ∑ÇÈÅj 
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObj20.CUserInfoCollection, _
                                    ByRef destList As DataObj30.CUserInfoCollection, _
                                    ByVal intStartIndex As Int32) As Int32
        ' Even the move path builds the V23 list with CreateCollection, since the V23toV30
        ' MoveCollection takes a complete V23 collection as its source.
        Dim wkV70 As DataObj23.CUserInfoCollection = DataObj232.CUser.CreateCollection(sourceList)
        ' destList is ByRef and passed straight on, so an assignment made by the second stage
        ' reaches the caller; intStartIndex and the returned Int32 are untouched here, so their
        ' meaning is fixed by that stage.
        Return DataObj30_2.CUser.MoveCollection(wkV70, destList, intStartIndex)
    End Function
#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' V20^ÉÇ∞±›§]¢»§¨
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObj20.CUserInfo, ByVal dest As DataObj30.CUserInfo) As DataObj30.CUserInfo
        ' dest is ByVal in this method, unlike the other dest parameters, so the caller's variable
        ' can't be replaced by a new object; use the returned CUserInfo.
        Dim wkV70 As DataObj23.CUserInfo = DataObj232.CUser.ConvertItem(source, Nothing)
        Return DataObj30_2.CUser.ConvertItem(wkV70, dest)
    End Function
#End Region

#Region "ConvertAuthUserSetting"
    ''' <summary>
    ''' V20^ÉÇ∞±›§]¢»§¨
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObj20.Parameter.CAuthUserSetting, ByRef dest As DataObj30.Parameter.CAuthUserSetting) As DataObj30.Parameter.CAuthUserSetting

        ' Auth user settings take the same path: Nothing goes to the V23 stage, and only the
        ' caller's ByRef dest is given to the V30 stage.
        Dim wkV70 As DataObj23.Parameter.CAuthUserSetting = DataObj232.CUser.ConvertAuthUserSetting(source, Nothing)
        Return DataObj30_2.CUser.ConvertAuthUserSetting(wkV70, dest)
    End Function
#End Region

#Region "ConvertTypeCounter"
    ''' <summary>
    ''' V20^ÉÇ∞±›§]¢»§¨
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObj20.Parameter.CTypeCounter, ByRef dest As DataObj30.Parameter.CTypeCounter) As DataObj30.Parameter.CTypeCounter
        Dim wkV70 As DataObj23.Parameter.CTypeCounter = DataObj232.CUser.ConvertTypeCounter(source, Nothing)
        Return DataObj30_2.CUser.ConvertTypeCounter(wkV70, dest)
    End Function
#End Region

#Region "ConvertSizeCounter"
    ''' <summary>
    ''' V20->V30
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObj20.Parameter.CSizeCounter, ByRef dest As DataObj30.Parameter.CSizeCounter) As DataObj30.Parameter.CSizeCounter

        Dim wkV70 As DataObj23.Parameter.CSizeCounter = DataObj232.CUser.ConvertSizeCounter(source, Nothing)
        Return DataObj30_2.CUser.ConvertSizeCounter(wkV70, dest)
    End Function
#End Region


End Class
End Namespace
