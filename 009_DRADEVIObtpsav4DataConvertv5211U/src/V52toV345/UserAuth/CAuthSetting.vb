' Copies user-authentication settings into a destination object, normalising some values along the
' way. A "UserSelect" track type is replaced by one of two fixed values chosen by the caller's
' flag. Four public-user permission booleans and the colour-send flag are recomputed from "Off"
' strings. ConvertList copies an Active Directory domain info into a new object.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Namespace V52toV345.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Converts one object to a new one.
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="IsNeedTrack"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV5211.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV5211.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        ' Because dest is ByRef, a new instance created here is also written back into the
        ' caller's variable. The With blocks below write into sub-objects that dest already holds.
        If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.CAuthSetting

        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With


            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' For example, a source type of "UserSelect" becomes "OnWithUserAuthentication"
                ' when IsNeedTrack is True and "None" when it is False. Any other value is kept as
                ' copied.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            With .PublicUserSetting

                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' The password and the overwrite flag are copied unchanged.
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                With .FunctionLimit
                    ' The print, scan, copy and fax-send values copied here are overwritten below
                    ' from the string fields. Only IsEnablePrintSend and IsEnableScanToUsb keep
                    ' the source booleans.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    ' The inner With now points at the source, so the writes below name dest
                    ' explicitly to reach the destination.
                    With source.PublicUserSetting.FunctionLimit
                        ' Only the exact string "Off" gives False. Any other value, including an
                        ' empty string or Nothing, gives True. For example, "On" results in True.
                        If .EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        If .EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If

                        If .EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If

                        If .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If
                        ' This overwrites the IsSend value copied earlier. It is False only when
                        ' both scan and fax send are "Off"; for example, scan "Off" with fax "On"
                        ' gives True.
                        If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If

                    End With

                End With
            End With

        End With

        Return dest
    End Function
    ''' <summary>
    ''' Convert a collection.
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
        ' Despite the method name, this copies one domain info object, not a collection. Index,
        ' Entry and ActiveDirectoryDomain are moved into a new instance.
        Dim returnList As CActiveDirectoryDomainInfo = New CActiveDirectoryDomainInfo
        'Declare new collection to return.
        With returnList
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return returnList
    End Function

End Class
End Namespace
