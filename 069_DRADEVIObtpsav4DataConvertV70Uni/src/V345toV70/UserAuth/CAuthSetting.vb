' Converts a V345 user-authentication setting into the V70 form. ConvertItem copies the common,
' auth, server, track and public-user sections field by field into a caller-supplied or newly
' created destination, using ConvertList for each Active Directory domain entry. Besides the
' copied boolean function limits, it derives the V70 string limits (EnablePrint2, EnableScan2 and
' the rest) as "All", "BlackOnly" or "Off". The server section uses only the boolean, while the
' public-user section also weighs the colour and black-and-white permissions.
Imports ObjV70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports ObjV345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports ConverterV70 = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V345toV70


Namespace V345toV70.UserAuth
Public Class CAuthSetting

#Region "Convert Item"
    ''' <summary>
    ''' dest is ByRef and is created when Nothing, which the device converter relies on when it
    ''' passes Nothing; nested sections such as CommonMode, AuthMode and PublicUserSetting are
    ''' written in place, so they must already exist on dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As ObjV345.CAuthSetting, _
                                       ByRef dest As ObjV70.CAuthSetting) As ObjV70.CAuthSetting

        If dest Is Nothing Then
            dest = New ObjV70.CAuthSetting
        End If

        With dest
            'CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            'AuthMode
            With .AuthMode
                ' These flags are copied as they are; ServerSetting below is filled in place
                ' inside AuthMode rather than replaced.
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'ServerSetting
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is replaced before the loop, so converting into a reused
                    ' dest does not append to entries left from an earlier call.
                    .ActiveDirectoryDomainInfoList = New ObjV70.Parameter.CActiveDirectoryDomainInfoList
                    Dim i As Integer = 0

                    ' Entries are added in source order, each as a new V70 object built by
                    ' ConvertList; an empty source list leaves the new list empty.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        ' The server function limit carries no colour information, so each string
                        ' limit is only "All" or "Off"; for example IsEnableCopy True gives
                        ' EnableCopy2 "All", and False gives "Off".
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If

                    End With

                End With

            End With

            'TrackMode
            With .TrackMode
                ' Only the track type is carried over from the track section.
                .TrackType = source.TrackMode.TrackType
            End With

            'PublicUserSetting
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                ' The password and its overwrite flag are copied unchanged, with no
                ' transformation.
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                'TotalPrint
                With .TotalPrint
                    ' Page limits and their on/off flags are copied unchanged for total,
                    ' black-and-white and colour printing.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'ColorSend
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                'FuncrionLimit
                With .FunctionLimit
                    ' The boolean limits are copied first; the string limits below are then
                    ' derived from these same source flags together with the print and send
                    ' permissions.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                    'Change FunctionLimit
                    'Print
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    'PrintSend
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    'Scan
                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    'Copy
                    If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnableCopy2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    'FaxSend
                    If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Builds a new V70 domain entry from one V345 entry, copying its index, entry value and domain
    ''' name.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As ObjV345.Parameter.CActiveDirectoryDomainInfo) As ObjV70.Parameter.CActiveDirectoryDomainInfo
        Dim info As New ObjV70.Parameter.CActiveDirectoryDomainInfo
        info.Index = source.Index
        info.Entry = source.Entry
        info.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        Return info
    End Function

#End Region

End Class
End Namespace
