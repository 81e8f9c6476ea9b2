Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V65toV612.UserAuth

    ''' <summary>
    ''' Converts user authentication settings from V65 to V612. Most fields are copied unchanged;
    ''' the auth type, track type and server function limits are remapped as noted below.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert User Authentication
        ''' </summary>
        ''' <param name="source">Source Data (V65)</param>
        ''' <param name="dest">Destination Data (V612)</param>
        ''' <returns>New Convert Data (V612)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V65.Device.UserAuth.CAuthSetting, _
                                                    ByRef dest As V612.Device.UserAuth.CAuthSetting, _
                                                    ByVal IsNeedTrack As Boolean) As V612.Device.UserAuth.CAuthSetting

            ' Variable declaration
            Dim intIndex As Integer = 0

            ' An existing dest is filled in place, and fields not set here keep their values. With
            ' Nothing, a new object is created and written back. source and every nested setting
            ' read below must not be Nothing, and dest's nested objects must already exist.
            If dest Is Nothing Then
                dest = New V612.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' Common Mode
                With .CommonMode

                    'Limited Action
                    .LimitAction = source.CommonMode.LimitAction

                    ' Enable the functions provided in the Bulk Functions Box and "Other function" area, even when the user have not completed the authentication.
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn

                    ' Enable the pull scan by Network TWAIN and WIA, even when the user have not completed the authentication..
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

                End With

                ' Auth Mode
                With .AuthMode

                    ' DeviceAndServer is not carried over. It is replaced by the source's
                    ' DefaultAuthType, so DeviceAndServer with a default of X gives X. Every other
                    ' type is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        'if auth type is Device and Server, set type is default auth type
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        'else set auth type as normal
                        .AuthType = source.AuthMode.AuthType
                    End If

                    ' Display User List Button
                    .IsListOn = source.AuthMode.IsListOn

                    ' Assigned Authentication User
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    ' Public Access
                    .IsPublicUser = source.AuthMode.IsPublicUser

                    ' BoxAdmin Function (True = on, False = off)
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' Server Setting
                    With .ServerSetting

                        ' External Server Type
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        ' Domain Name (Active Directory)
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                        ' Domain Name (NTLM)
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                        ' NDS Tree
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree

                        ' NDS Context
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        ' Active Directory Credential
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        ' Default Active Directory Domain Name
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' Active Directory Domain List
                        Dim lItems As V612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
                        ' A new list replaces whatever dest held, so entries are never merged.
                        ' Source order is kept and each entry is copied into a new object. The
                        ' source list must not be Nothing.
                        .ActiveDirectoryDomainInfoList = New V612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            lItems = ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intIndex))
                            .ActiveDirectoryDomainInfoList.Add(lItems)
                        Next

                        With .FunctionLimit

                            ' Function Limit ()
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                            'If EnablePrint2="On", EnablePrint is True
                            '             EnablePrint2="Off", EnablePrint is False
                            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            'If EnablePrintSend2="On", EnablePrintSend is True
                            '             EnablePrintSend2="Off", EnablePrintSend is False
                            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            'If EnableCopy2="On", EnableCopy is True
                            '             EnableCopy2="Off", EnableCopy is False
                            If source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            'If EnableScan2="On", EnableScan is True
                            '             EnableScan2="Off", EnableScan is False
                            If source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            'If EnableFAXsend2="On", EnableFAXsend is True
                            '             EnableFAXsend2="Off", EnableFAXsend is False
                            If source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                        End With


                    End With

                End With

                ' Track Mode
                With .TrackMode

                    'Track Type
                    .TrackType = source.TrackMode.TrackType

                    ' UserSelect is never passed on. When IsNeedTrack is True it becomes
                    ' OnWithUserAuthentication, otherwise None. Every other track type is copied
                    ' unchanged.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            'if Need and User Select, on with User Authentication
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            'if not Need and User Select, off
                            .TrackType = "None"
                        End If
                    End If

                End With

                ' Public User Setting
                With .PublicUserSetting


                    ' Public User No
                    .AuthNo = source.PublicUserSetting.AuthNo

                    ' Public User Type
                    .UserType = source.PublicUserSetting.UserType

                    ' Public User Address
                    .Address = source.PublicUserSetting.Address

                    ' Public User Name
                    .UserName = source.PublicUserSetting.UserName

                    ' Overwrite Password at next connect (Public User)
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword

                    ' Password (Public User)
                    .Password = source.PublicUserSetting.Password

                    ' Target Track Type (Public User)
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType

                    ' Track ID (Public User)
                    .TrackID = source.PublicUserSetting.TrackID

                    ' Track Name (Public User)
                    .TrackName = source.PublicUserSetting.TrackName

                    ' Icon ID (Public User)
                    .IconID = source.PublicUserSetting.IconID

                    ' Total Count (Public User)
                    With .TotalPrint
                        ' Public-user limits are copied as stored, with no range change. IsLimitOn
                        ' is kept separately from Limit, so a limit value survives while the limit
                        ' is switched off.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    ' B/W Count (Public User)
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' Color Count (Public User)
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' Color Send (Public User)
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'function limit
                    With .FunctionLimit

                        'change from CheckBox->(CheckBox,DropDown)
                        ' Function Limit
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend

                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload

                    End With

                End With

            End With

            ' This is the same instance left in dest.
            Return dest

        End Function


        ''' <summary>
        ''' Convert Active Directory Domain Info List
        ''' </summary>
        ''' <param name="source">Source Data (V65)</param>
        ''' <returns>New Convert Data (V612)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Variable declaration
            Dim lItem As New V612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Index is copied unchanged, so each domain entry keeps its original Index rather than
            ' being renumbered by its position in the new list.
            With lItem

                ' Active Directory Domain Info
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return lItem

        End Function

    End Class

End Namespace
