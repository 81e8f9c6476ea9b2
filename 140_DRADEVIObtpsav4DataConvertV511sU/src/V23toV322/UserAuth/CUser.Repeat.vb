' Converts v2.3 user-authentication user data to the v3.2.2 object model by way of v4.0. Each
' method first runs the V23toV40 converter, then passes that v4.0 result to the same-named
' V40toV322 method and returns what it returns. Collections are converted whole, and item-level
' methods give the first step Nothing as its destination, so the v4.0 objects exist only as
' intermediate values. The order cannot be swapped because the second step accepts only v4.0
' objects.
#Region "<Imports>"
Imports System
Imports System.Xml.Schema
Imports DRADEVIO.bt.psa.v4
#Region "Components - Objects"
Imports ObjV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports ObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23
#End Region
Imports ObjV322 = DRADEVIO.bt.psa.v4.DataObjectV322
#End Region

Namespace V23toV322.UserAuth
    Public Class CUser

#Region "CreateCollection"
        ''' <summary>
        ''' Unlike the V23toV32 converters, the intermediate here is a v4.0 collection rather than a
        ''' v3.0 one.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As ObjV23.Device.UserAuth.CUserInfoCollection) As ObjV322.Device.UserAuth.CUserInfoCollection
            Return V40toV322.UserAuth.CUser.CreateCollection( _
                                    V23toV40.UserAuth.CUser.CreateCollection(sourceList))
        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' The v4.0 collection is built in full first. destList and intStartIndex go only to the
        ''' V40toV322 step, whose Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As ObjV23.Device.UserAuth.CUserInfoCollection, ByRef destList As ObjV322.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer) As Integer
            Return V40toV322.UserAuth.CUser.MoveCollection( _
                                    V23toV40.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function
#End Region

#Region "Create and Convert Table"
        ''' <param name="source">変換元構成オブジェクト</param>
        ''' <param name="dest">変換先構成オブジェクト</param>
        Public Shared Function ConvertItem(source As ObjV23.Device.UserAuth.CUserInfo, dest As ObjV322.Device.UserAuth.CUserInfo) As ObjV322.Device.UserAuth.CUserInfo
            ' dest is taken by value, so only the returned object is certain to carry the
            ' converted user back to the caller.
            Return V40toV322.UserAuth.CUser.ConvertItem( _
                            V23toV40.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function
#End Region

#Region "ConvertAuthUserSetting"
        ''' <summary>
        ''' The user-setting method and the counter methods below take dest by reference and use it
        ''' only in the V40toV322 step.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(source As ObjV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As ObjV322.Device.UserAuth.Parameter.CAuthUserSetting) As ObjV322.Device.UserAuth.Parameter.CAuthUserSetting
            Return V40toV322.UserAuth.CUser.ConvertAuthUserSetting( _
                                V23toV40.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
        End Function
#End Region

#Region "ConvertTypeCounter"
        Public Shared Function ConvertTypeCounter(source As ObjV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As ObjV322.Device.UserAuth.Parameter.CTypeCounter) As ObjV322.Device.UserAuth.Parameter.CTypeCounter
            ' The v4.0 type counter is built from Nothing and becomes the sole input to the
            ' V40toV322 conversion.
            Return V40toV322.UserAuth.CUser.ConvertTypeCounter( _
                                V23toV40.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

#End Region

#Region "ConvertSizeCounter"
        Public Shared Function ConvertSizeCounter(source As ObjV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As ObjV322.Device.UserAuth.Parameter.CSizeCounter) As ObjV322.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter follows the same route: the v2.3 object is converted to v4.0 first,
            ' and only that result reaches the v3.2.2 step.
            Return V40toV322.UserAuth.CUser.ConvertSizeCounter( _
                                  V23toV40.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function
#End Region

    End Class
End Namespace
