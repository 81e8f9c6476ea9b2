Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v4.DataobjectV5211.Device
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V32tov5211.Common

Namespace V32tov5211.UserAuth
    ''' <summary>
    ''' ﾃﾞｰﾀｵﾌﾞｼﾞｪｸﾄｸﾗｽ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' ｲﾝｽﾀﾝｽを作成して返します
        ''' </summary>
        ''' <param name="source">変換ｿｰｽ元ｺﾚｸｼｮﾝ</param>
        ''' <param name="dest">変換ｿｰｽ先ｺﾚｸｼｮﾝ</param>
        ''' <returns>変換ｿｰｽ元ｺﾚｸｼｮﾝ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV5211.Device.UserAuth.CAuthSetting) As v4.DataObjectV5211.Device.UserAuth.CAuthSetting

            ' A dest passed in by the caller is filled in place. Only when it is Nothing is a new
            ' object created, and because dest is ByRef that object also goes back through the
            ' argument. source and all its nested sections must be non-null, since every step
            ' reads them directly.
            If dest Is Nothing Then dest = New v4.DataObjectV5211.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0
            Dim strTmp As String
            With dest

                ' The edit flag goes through GetEditFlag so that the v3 enum member lands on its
                ' v4 namesake.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction

                    ' The older objects store these switches as strings. Empty text becomes False;
                    ' any other text must parse as a Boolean or the whole conversion throws.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)

                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With

                'AuthMode
                With .AuthMode

                    strTmp = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType

                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                End With

                'TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'PublicUserSetting
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        ' Unlike the fields around it, scan-to-USB is already a Boolean in the
                        ' source and is copied as it is.
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'ColorOnly追加
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            End If
                        End If

                        'ColorOnly追加
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'ColorOnly追加
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'ColorOnly追加
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If


                    End With

                    'ColorSend
                    With .ColorSend
                        ' Here the string field Send is parsed, while the decisions above read the
                        ' Boolean IsSend on the same source section.
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With


            End With
            Return dest

        End Function

        ''' <summary>
        ''' ｲﾝｽﾀﾝｽを作成して返します
        ''' </summary>
        ''' <param name="source">変換ｿｰｽ元ｺﾚｸｼｮﾝ</param>
        ''' <param name="dest">変換ｿｰｽ先ｺﾚｸｼｮﾝ</param>
        ''' <returns>変換ｿｰｽ元ｺﾚｸｼｮﾝ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Follows the same create-if-Nothing rule as ConvertItem. Index, Entry and the domain
            ' are copied without any conversion.
            If dest Is Nothing Then dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' ｲﾝｽﾀﾝｽを作成して返します
        ''' </summary>
        ''' <param name="source">変換元ｺﾚｸｼｮﾝ</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' A new object is created on every call; no instance owned by the caller is reused.
            Dim newItem As New v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With newItem
                ' ServerType chooses which detail section is filled. Each recognised type produces
                ' entry "1" with IsEntryInfo set, and takes ServerName from that type's key value:
                ' the domain, the tree or the NTLM domain. Any other ServerType string returns the
                ' object with its constructor defaults.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"


                        .IsEntryInfo = True

                        .ServerName = source.ActiveDirectoryDomain

                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"

                        .IsEntryInfo = True

                        .ServerType = "Nds"
                        ' For NDS the tree name serves as ServerName, and the context is copied
                        ' only into NdsInfo.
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
            Return newItem
        End Function
        ''' <summary>
        ''' ｲﾝｽﾀﾝｽを作成して返します
        ''' </summary>
        ''' <param name="source">変換元ｺﾚｸｼｮﾝ</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim newItem As New v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With newItem
                .Index = source.Index
                ' Entry is a string in the older object, so it is parsed, and an empty Entry gives
                ' False.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                ' Unlike the CServerSetting overload, this one takes the index from the source
                ' instead of fixing it at "1".
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return newItem
        End Function

        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select


        End Sub

    End Class

End Namespace
