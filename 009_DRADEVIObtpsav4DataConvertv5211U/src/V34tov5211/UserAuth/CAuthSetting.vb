' Converts Ver3.4 user-authentication settings into Ver5211 objects. ConvertItem copies the
' settings section by section, turning string switches into Booleans through
' CCommon.ChengeBoolean. It also derives the three-state All/BlackOnly/Off function limits from
' the colour and black-and-white permissions. The ConvertList overloads turn a domain entry or a
' server setting into Ver5211 domain or authentication-server entries. The server-info forms pass
' the new entry's edit flag through SetEditFlag, so Registered becomes Appended. Option Strict Off
' permits implicit narrowing conversions in the assignments below.
Option Strict Off
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V34tov5211.Common

Namespace V34tov5211.UserAuth
    Public Class CAuthSetting

#Region "CAuthSetting"

        ''' <summary>
        ''' データオブジェクトVer3.4のデータをデータオブジェクトVer5211に変換します.
        ''' </summary>
        ''' <param name="source">データオブジェクトVer3.4のデータ</param>
        ''' <param name="dest">変換後のデータオブジェクトVer5211.Noneの場合は新規にインスタンスを作成します.</param>
        ''' <returns>データオブジェクトVer5211に変換されたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV5211.Device.UserAuth.CAuthSetting) As DataObjectV5211.Device.UserAuth.CAuthSetting
            Dim index As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.CAuthSetting
            End If

            Dim strAuthType As String

            ' Every nested With below reads and writes sub-objects of dest, so dest must already
            ' hold CommonMode, AuthMode, TrackMode and PublicUserSetting, with its FunctionLimit
            ' and ColorSend. This applies to a dest passed in by the caller as well. source must
            ' hold the matching parts.
            With dest
                '編集フラグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode                                'CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' These Ver3.4 switches are strings and become Booleans, so an empty or
                    ' Nothing value gives False. Text that CBool cannot read raises an exception
                    ' partway through, leaving dest partly filled.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode                                  'AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                End With

                With .TrackMode                                 'TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                With .PublicUserSetting                         'PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    With .FunctionLimit                         'PublicUserSetting.FunctionLimit
                        ' The string switches fill the Is* Booleans. The separate Boolean source
                        ' properties IsEnablePrint, IsEnableScan, IsEnableCopy and IsEnableFaxSend
                        ' decide the *2 text values further down.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        ' IsEnableScanToUsb is already a Boolean in Ver3.4 and is copied as is.
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print gives Off when disabled. When enabled, it gives All if colour
                        ' printing is allowed, else BlackOnly if black-and-white printing is
                        ' allowed. If print is enabled with neither allowed, EnablePrint2 is not
                        ' assigned and keeps whatever dest held. Example: IsEnablePrint True,
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True give BlackOnly.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Enabled scan never gives Off: colour sending gives All, and anything
                        ' else gives BlackOnly.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print permissions rather than a copy-specific one. It
                        ' therefore uses the same All/BlackOnly choice, with the same unassigned
                        ' case when neither print permission is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax follows the colour-send permission exactly as scan does.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With                                    'PublicUserSetting.FunctionLimit

                    With .ColorSend                             'PublicUserSetting.ColorSend
                        ' The destination IsSend comes from the source string Send. The Scan2 and
                        ' FaxSend2 choices above read the source Boolean ColorSend.IsSend instead.
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With                                    'PublicUserSetting.ColorSend

                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' データオブジェクトVer3.4のデータをデータオブジェクトVer5211に変換します.
        ''' </summary>
        ''' <param name="source">データオブジェクトVer3.4のデータ</param>
        ''' <param name="dest">変換後のデータオブジェクトVer5211.Noneの場合は新規にインスタンスを作成します.</param>
        ''' <returns>データオブジェクトVer5211に変換されたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' The three fields are copied one to one, keeping the Ver5211 domain-entry type.
                ' The one-argument overload with the same source type builds an
                ' authentication-server entry instead.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
        ''' <summary>
        ''' データオブジェクトVer3.4のデータをデータオブジェクトVer5211に変換します.
        ''' </summary>
        ''' <param name="source">データオブジェクトVer3.4のデータ</param>
        ''' <returns>データオブジェクトVer5211に変換されたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' Only ActiveDirectory, Nds and Ntlm are handled; any other ServerType returns a
                ' fresh object with only what its constructor sets. Each handled type becomes
                ' entry 1, marked as entered. ServerName is taken from the type's own key (domain,
                ' tree or NTLM domain), and the same value is stored in the type-specific info
                ' object.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is passed ByRef, and Visual Basic writes the updated value back
                        ' to dest even when EditFlag is a property. A new entry that starts out
                        ' Registered is therefore stored as Appended.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return dest
        End Function

        '330 def start
        ''' <summary>
        ''' データオブジェクトVer3.4のデータをデータオブジェクトVer5211に変換します.
        ''' </summary>
        ''' <param name="source">データオブジェクトVer3.4のデータ</param>
        ''' <returns>データオブジェクトVer5211に変換されたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' Unlike the server-setting overload, the index comes from the source and
                ' IsEntryInfo follows the Entry string. An empty Entry therefore yields an entry
                ' marked as not entered.
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 編集フラグがメンテナンス済みの場合は追加に変更します.
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag)
            ' Only Registered changes, becoming Appended; every other flag is left as it was.
            Select Case enmEditFlag
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub


#End Region

    End Class
End Namespace
