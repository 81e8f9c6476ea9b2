' Converts a V30 user authentication setting into its V74 counterpart, filling the given
' destination or a new one. ConvertItem walks the source section by section and uses
' CCommon.ChengeBoolean to turn string flags into booleans. It derives the V74 three-state
' "All"/"BlackOnly"/"Off" function limits from the source's boolean flags and, for the public
' user, from its colour print and colour send settings. The ConvertList overloads copy domain
' entries and build authentication server entries. ConvertItem assembles these into a server list
' that always ends with exactly twenty entries. Every server entry built here passes its edit flag
' through SetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV74.Common
Namespace V30toV74.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert UserAuth class
        ''' </summary>
        ''' <param name="source">Source object(V30 class)</param>
        ''' <param name="dest">Destination object(V74 Class)</param>
        ''' <param name="IsMonochrome">True if the newly selected model is monochrome</param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV74.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As v4.DataObjectV74.Device.UserAuth.CAuthSetting
            ' Every For loop below reuses i and resets it at the start, so no value carries over
            ' from one loop to the next.
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New v4.DataObjectV74.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' The V30 and V74 edit-flag enums are distinct types, so the value is mapped
                ' member by member rather than assigned.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode

                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With

                ' The source auth type is kept in a local variable so the nested With blocks
                ' below, which are scoped to dest's server setting, can still test it when
                ' choosing the first server entry.
                Dim strAuthType As String
                With .AuthMode

                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting

                        Dim iCanDirectoryIndex As Integer

                        With .FunctionLimit

                            ' Users authenticated by a server get only an on/off choice per
                            ' function. The source flags are converted here, and the "2" fields
                            ' below map each one to "All" or "Off", with no colour split and no
                            ' use of IsMonochrome.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With

                        '■Server Setting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is rebuilt from scratch with one copied entry per source
                        ' entry, in source order. An empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' iCanDirectoryIndex is the next free slot number in the twenty-slot
                        ' server list. It stays 1 when the auth type is not "Server" or the server
                        ' type is none of the three cases below, and the padding loop then fills
                        ' slots 1 to 20.
                        iCanDirectoryIndex = 1
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList

                        'Set the first item
                        If strAuthType = "Server" Then

                            ' Only ActiveDirectory, Nds and Ntlm add a first entry. For
                            ' ActiveDirectory, the domain entries follow it in the list.
                            Select Case source.AuthMode.ServerSetting.ServerType

                                Case "ActiveDirectory"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iCanDirectoryIndex = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domain entries fit after the first entry, and
                                        ' any later ones are dropped. For example, with 25 domains
                                        ' only the first 19 are added and the index ends at 21, so
                                        ' no padding follows. Each added entry keeps its own
                                        ' source Index rather than its slot number.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            iCanDirectoryIndex = iCanDirectoryIndex + 1
                                        End If
                                    Next

                                Case "Nds"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iCanDirectoryIndex = 2

                                Case "Ntlm"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iCanDirectoryIndex = 2

                            End Select

                        End If

                        ' Pads the list up to slot 20 with blank entries numbered by slot. For
                        ' example, ActiveDirectory with 3 domains leaves the index at 5, so blanks
                        ' 5 to 20 (16 entries) are added, giving 1 + 3 + 16 = 20.
                        If iCanDirectoryIndex <= 20 Then
                            Dim objEntry As CAuthenticationServerInfo
                            For i = iCanDirectoryIndex To 20
                                'Set Index 
                                objEntry = New CAuthenticationServerInfo
                                objEntry.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objEntry)
                            Next

                        End If

                    End With
                End With

                '■Track Mode
                .TrackMode.TrackType = source.TrackMode.TrackType

                With .PublicUserSetting

                    ' The public user's identity, password and tracking fields are copied
                    ' unchanged. Only the limit and flag fields below are converted.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    With .FunctionLimit

                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)


                        ' Fax and scan depend on colour send, not on IsMonochrome. An enabled
                        ' function with the source ColorSend.IsSend true gives "All", an enabled
                        ' one without it gives "BlackOnly", and a disabled one gives "Off".
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' On a colour model, print, print send and copy check colour printing
                        ' first. An enabled function gives "All" when ColorPrint.IsPrint is true
                        ' and "BlackOnly" when only BwPrint.IsPrint is true. It gives "Off" when
                        ' neither is set, even though the function is enabled. For example, copy
                        ' enabled with colour off and black-and-white on yields "BlackOnly".
                        If IsMonochrome = False Then


                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnablePrint2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly"
                                Else
                                    .EnablePrint2 = "Off"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If


                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "BlackOnly"
                                Else
                                    .EnablePrintSend2 = "Off"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If


                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                Else
                                    .EnableCopy2 = "Off"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If

                        Else


                            ' A monochrome model has no colour split, so an enabled function maps
                            ' straight to "All" and a disabled one to "Off".
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If


                        End If

                    End With

                    With .TotalPrint

                        ' Limit values are copied as they are, and only the on/off flags go
                        ' through ChengeBoolean. The same pattern applies to the black-and-white
                        ' and colour blocks below.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With

                    With .BwPrint

                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With

                    With .ColorPrint

                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With

                    ' The destination send flag comes from the source's text field. The fax and
                    ' scan decisions above read the source's boolean instead, so the position of
                    ' this line does not affect them.
                    .ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With

            End With
            Return dest

        End Function

        ''' <summary>
        ''' Convert Active Directory domain information
        ''' </summary>
        ''' <param name="source">Source object(V30 class)</param>
        ''' <param name="dest">Destination object(V74 Class)</param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo

            ' Fills the passed instance, or a new one when dest is Nothing, copying index, entry
            ' and domain unchanged. ConvertItem passes Nothing, so each list item is a new object.
            If dest Is Nothing Then
                dest = New CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Create the first authentication server entry from the server setting
        ''' </summary>
        ''' <param name="source">Source object(V30 class)</param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As CAuthenticationServerInfo

            ' Builds the first server-list entry from the server type. ActiveDirectory and Ntlm
            ' give entry "1", marked in use, with their domain as the server name. Nds gives an
            ' entry marked not in use, leaving Index, ServerName and ServerType at the new
            ' object's defaults. Any other type returns the new object untouched.
            Dim objServerInfo As New CAuthenticationServerInfo

            With objServerInfo

                Select Case source.ServerType

                    Case "ActiveDirectory"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)

                    Case "Nds"

                        .IsEntryInfo = False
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
            Return objServerInfo

        End Function

        ''' <summary>
        ''' Create an authentication server entry from Active Directory domain information
        ''' </summary>
        ''' <param name="source">Source object(V30 class)</param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CAuthenticationServerInfo

            ' The entry flag is converted from the source text, so an empty Entry gives an entry
            ' marked not in use. The domain text serves both as server name and as Active
            ' Directory domain.
            Dim objServerInfo As New CAuthenticationServerInfo

            With objServerInfo
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return objServerInfo

        End Function

        ''' <summary>
        ''' Set Edit flag for AuthentticationServerInfo.Index="1"
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As EEditFlag)

            ' Turns Modified into Appended and leaves every other value as it is. Because the
            ' argument is passed ByRef, the new value is written back to the server entry's
            ' EditFlag after the call.
            Select Case enmEditFlag

                Case EEditFlag.Modified
                    enmEditFlag = EEditFlag.Appended

            End Select

        End Sub

    End Class
End Namespace
