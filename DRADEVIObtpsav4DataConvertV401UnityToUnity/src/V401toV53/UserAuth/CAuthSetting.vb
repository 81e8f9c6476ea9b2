' Converts a V401 user-authentication setting into the V53 model. ConvertItem copies the common,
' authentication-mode, tracking and public-user blocks field by field. It rebuilds the Active
' Directory domain list with ConvertList and derives the V53 string limits (the fields ending in
' 2) from the V401 boolean flags. Server-level limits become "All" or "Off". Public-user limits
' may also become "BlackOnly", depending on that user's colour print and colour send permissions.
' All derived values are read from source, so the order in which the dest blocks are filled does
' not affect the outcome.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V401toV53.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest and returns it. When dest is Nothing it is created, and the new object also
        ''' reaches the caller through ByRef. Nested V53 blocks such as CommonMode and AuthMode are
        ''' written through and must already exist on dest. Each source block is read without a null
        ''' check.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V401.Device.UserAuth.CAuthSetting, ByRef dest As V53.Device.UserAuth.CAuthSetting) As V53.Device.UserAuth.CAuthSetting
            ' Loop index for the domain list conversion below.
            Dim iterator As Integer = 0

            If dest Is Nothing Then
                dest = New V53.Device.UserAuth.CAuthSetting
            End If

            With dest
                'CommonMode
                With .CommonMode
                    ' Plain copies of the limit action and the no-authentication print and
                    ' pull-scan switches.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthMode
                With .AuthMode
                    ' These mode fields are copied unchanged; in this block only the server type
                    ' is translated.
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    With .ServerSetting
                        ' Only the exact value "NdsOverTcpIp" is renamed to "Nds"; every other
                        ' server type string is copied as it is.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces whatever dest held, so earlier entries are never
                        ' merged with the converted ones.
                        .ActiveDirectoryDomainInfoList = New V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Appends one converted entry per source domain, keeping source order.
                        ' With three source domains the loop runs for 0, 1 and 2; with none it
                        ' runs zero times and the list stays empty.
                        For iterator = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iterator)))
                        Next

                        With .FunctionLimit
                            ' The boolean limits are copied first, and the string forms below come
                            ' from the same source flags.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            'Copy
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' Server limits have only two outcomes: True gives "All" and False
                                ' gives "Off". "BlackOnly" never appears here because no colour
                                ' setting is consulted.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            'Scanning
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            'Printer
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                ' Printer send and print come from separate source flags, and each
                                ' is mapped on its own.
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            'Fax
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            'Print
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With

                    End With
                End With


                'TrackMode
                With .TrackMode
                    ' TrackMode holds only the track type, which is copied unchanged.
                    .TrackType = source.TrackMode.TrackType
                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' The public user's identity, track and password fields are copied unchanged;
                    ' the password keeps its source value.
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

                    With .TotalPrint
                        ' Each print counter keeps its limit and limit switch. ColorPrint.IsPrint
                        ' and BwPrint.IsPrint are also read below to choose between colour and
                        ' black-only modes.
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
                        ' ColorSend.IsSend later decides between "All" and "BlackOnly" for scan
                        ' and fax.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    With .FunctionLimit
                        ' The boolean limits are copied first; each string limit below combines
                        ' one of them with a colour permission.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'Print
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' Print checks colour before black and white. For example,
                            ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint
                            ' True give "BlackOnly". With both IsPrint flags False no branch
                            ' assigns, and EnablePrint2 keeps whatever dest held.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            ' A disabled function is "Off" regardless of the colour settings.
                            .EnablePrint2 = "Off"
                        End If

                        'Printer
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            ' Printer send uses the same colour-then-black order, so it too keeps
                            ' its previous value when neither print flag is set.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        'Scanning
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Scan checks only colour send: an enabled scan without
                            ' ColorSend.IsSend becomes "BlackOnly", so every path assigns a value.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'Copy
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy uses the print permissions rather than the send one, with the
                            ' same colour-then-black order and the same unassigned case.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'Fax
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' Fax mirrors scan: enabled with colour send gives "All", and enabled
                            ' without it gives "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend Then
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
            ' Returns dest, the same object the ByRef argument now refers to.
            Return dest
        End Function

        '******************************************************************************
        'FUNCTION	CAuthSetting.ConvertList
        'Brief	    Convert with field copy
        '			
        'Argument	Name        I/O  	Description
        '			source      I   	as CActiveDirectoryDomainInfo
        '******************************************************************************
        Public Shared Function ConvertList(ByVal source As V401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' A new object is always built. The index, entry and domain name are copied unchanged,
            ' so each converted entry keeps its source Index.
            Dim _dest As New V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With _dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return _dest
        End Function

    End Class

End Namespace
