' Forwards conversions of user data from the v3.1 objects aliased PrintStar to the v4.2 objects
' aliased PS42. Each Shared method hands its arguments to the same-named method of CUser in the
' ConvV42 namespace and returns its result. This covers the user list, a single user entry, the
' authenticated-user setting and the type and size counters. With no fields, the class imposes no
' call order.
Option Explicit On
Option Strict On

Imports PrintStar = DRADEVIO.bt.psa.v3.DataObjectV31
Imports PS42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports ConvV42 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V31toV42.UserAuth


Namespace V31toV42.UserAuth
    Public Class CUser

#Region "User一覧"
        Public Shared Function CreateCollection(ByVal sourceList As PrintStar.Device.UserAuth.CUserInfoCollection) As _
                                                                                PS42.Device.UserAuth.CUserInfoCollection
            Dim destList As PS42.Device.UserAuth.CUserInfoCollection
            ' The new PS42 CUserInfoCollection comes wholly from the delegate; this wrapper only
            ' stores and returns it.
            destList = ConvV42.CUser.CreateCollection(sourceList)
            Return destList
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As PrintStar.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As _
                                              PS42.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim intIndex As Integer
            ' Because destList is ByRef, a collection the delegate assigns replaces the caller's
            ' variable. intStartIndex goes by value, and the returned Integer is not altered here.
            intIndex = ConvV42.CUser.MoveCollection(sourceList, destList, intStartIndex)
            Return intIndex
        End Function
#End Region

#Region "User情報"
        ''' <summary>
        ''' dest is passed ByVal, so a replacement object created by the delegate is visible only in
        ''' the returned CUserInfo, not in the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As PrintStar.Device.UserAuth.CUserInfo, _
                                           ByVal dest As PS42.Device.UserAuth.CUserInfo) As _
                                        PS42.Device.UserAuth.CUserInfo
            Return ConvV42.CUser.ConvertItem(source, dest)
        End Function
#End Region

#Region "User"
        Public Shared Function ConvertAuthUserSetting(ByVal source As PrintStar.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef dest As PS42.Device.UserAuth.Parameter.CAuthUserSetting) As _
                                                PS42.Device.UserAuth.Parameter.CAuthUserSetting
            Return ConvV42.CUser.ConvertAuthUserSetting(source, dest)
        End Function
#End Region

#Region "Typeカウンタ設定"
        ''' <summary>
        ''' Takes dest ByRef, like ConvertAuthUserSetting and ConvertSizeCounter, so the caller's
        ''' variable and the return value can both carry the converted counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As PrintStar.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As PS42.Device.UserAuth.Parameter.CTypeCounter) As _
                                                PS42.Device.UserAuth.Parameter.CTypeCounter
            Return ConvV42.CUser.ConvertTypeCounter(source, dest)
        End Function
#End Region

#Region "Sizeカウンタ設定"
        Public Shared Function ConvertSizeCounter(ByVal source As PrintStar.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As PS42.Device.UserAuth.Parameter.CSizeCounter) As _
                                                PS42.Device.UserAuth.Parameter.CSizeCounter
            Return ConvV42.CUser.ConvertSizeCounter(source, dest)
        End Function
#End Region

    End Class


End Namespace
