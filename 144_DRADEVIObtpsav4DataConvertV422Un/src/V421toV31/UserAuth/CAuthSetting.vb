' Converts the v4.2.1 user authentication setting into the v3.1 form. ConvertItem copies the
' common mode, auth mode, server setting, track mode and public user settings into dest's nested
' objects. Along the way it renames one server type and rebuilds the Active Directory domain list.
' ConvertList turns one v4 domain info entry into a new v3 entry for that rebuild. The aliases
' data and dataParam name the v3.1 target namespaces, and v4ObjV421DevUA names the v4.2.1 source.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports data = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports dataParam = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports v4ObjV421DevUA = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth

Namespace V421toV31.UserAuth
	Public Class CAuthSetting

		''' <summary>
		''' dest is created when Nothing and returned as well. All writes go into its existing
		''' nested objects (CommonMode, AuthMode, TrackMode, PublicUserSetting and their children),
		''' so those must already exist on dest.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As v4ObjV421DevUA.CAuthSetting, ByRef dest As data.CAuthSetting) As data.CAuthSetting

			If dest Is Nothing Then
				dest = New data.CAuthSetting
			End If

			'Init
			With dest

                '2^19 public user access limit -> auth mode level
                .CommonMode.LimitAction = source.CommonMode.LimitAction                                           '2^19
                .CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

                '#1 Get Auth Mode
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser                                                  '2^20 public user access auth mode (public user access mark)
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting
                        ' A source type of "NdsOverTcpIp" is stored as "Nds". Every other value,
                        ' including Nothing, passes through unchanged.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then                         'NdsOverTcpIp is changed to Nds
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword     '2^20 auth-mode Authentication with password

                        '#1.1 In 4.2, auth mode has ActiveDirectoryDomainInfoList and 
                        '     DefaultActiveDirectoryDomain
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The list is always replaced by a new one, so domains already in dest are
                        ' discarded. A source list of 3 entries runs i from 0 to 2 and appends 3
                        ' converted entries in the same order. An empty source list leaves an
                        ' empty list.
                        .ActiveDirectoryDomainInfoList = New dataParam.CActiveDirectoryDomainInfoList
                        Dim i As Integer = 0
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        ' The six function limit flags are copied one to one. No flag is derived
                        ' from another.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        End With
                    End With
                End With

                '#2 Get Track Mode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                '#3 Get Public User Settings
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' OverWritePassword and Password are copied together as stored. The password
                    ' is not re-encoded.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    End With

                    ' Limit values are copied without range checks. TotalPrint carries no IsPrint
                    ' flag, unlike the black-and-white and color blocks.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        ' ColorSend only has the IsSend flag to carry over.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                End With

            End With

			Return dest
		End Function

		'#4 Convert Item Name of Authentication-server
        Public Shared Function ConvertList(ByVal source As v4ObjV421DevUA.Parameter.CActiveDirectoryDomainInfo) As dataParam.CActiveDirectoryDomainInfo
			Dim dest As New dataParam.CActiveDirectoryDomainInfo

			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With

			Return dest
		End Function
	End Class
End Namespace
