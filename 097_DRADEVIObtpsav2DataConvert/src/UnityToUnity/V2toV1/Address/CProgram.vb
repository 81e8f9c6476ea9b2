' Converts v2 program-key objects into a v1 ProgramDataCollection. CreateCollection walks the v2
' keys in order and hands each one to ConvertItem, together with the v1 collection built so far.
' ConvertItem first fills a new v1 key through the CProgramKeyDefault steps. It then overwrites
' the mapped fields from the v2 key using the private Convert* helpers, which copy values field by
' field into the v1 parameter objects. The Get* helpers translate v2 text codes into v1 enum or
' string values.
Imports DRADEVIO.PSA.ABU.Data
Imports DRADEVIO.PSA.ABU.Data.Info
Imports DRADEVIO.PSA.ABU.Data.Info.Parameter
Imports DRADEVIO.PSA.ABU.Default
Imports DRADEVIO.PSA.Device
Imports DRADEVIO.PSA.Common.CEnumDefine
Imports DRADEVIO.PSA.ABU.Const
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports DRADEVIO.PSA.User.Data.Info.Parameter

Namespace UnityToUnity.V2toV1.Address
    Public Class CProgram

#Region " FACTORY METHODS "
        ''' <summary>
        ''' Output order follows the enumeration order of the v2 collection, and an empty v2
        ''' collection yields an empty v1 collection. Each key is added only after ConvertItem
        ''' returns, so the collection ConvertItem receives holds just the keys converted before the
        ''' current one.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal objV2ProgramKeyCollection As CProgramKeyCollection, _
                                                ByVal objDeviceCollection As SendDeviceCollection) As ProgramDataCollection
            Dim objV1ProgramDataCollection As New ProgramDataCollection()
            For Each objV2ProgramKey As CProgramKey In objV2ProgramKeyCollection
                objV1ProgramDataCollection.Add(ConvertItem(objV2ProgramKey, objDeviceCollection, objV1ProgramDataCollection))
            Next

            Return objV1ProgramDataCollection
        End Function

        Public Shared Function ConvertItem(ByVal objV2ProgramKey As CProgramKey, _
                                           ByVal objDeviceCollection As SendDeviceCollection, _
                                           ByVal objV1ProgramDataCollection As ProgramDataCollection) As ProgramKey
            Dim objV1ProgramKey As New ProgramKey
            ' The CProgramKeyDefault calls must run first. Everything assigned in the With block
            ' below overwrites what they set, and any v1 field that is not mapped from v2 keeps
            ' the value they gave it.
            CProgramKeyDefault.Head(objV1ProgramKey, objDeviceCollection)
            CProgramKeyDefault.Detail(objV1ProgramKey, objDeviceCollection)
            CProgramKeyDefault.DetailInfo(objV1ProgramKey, objDeviceCollection, objV1ProgramDataCollection)
            CProgramKeyDefault.OriginalBasicMode(objV1ProgramKey, objDeviceCollection, objV1ProgramDataCollection, False)
            CProgramKeyDefault.SendDetailMode(objV1ProgramKey, objDeviceCollection, False)

            With objV1ProgramKey
                'KeyInfo
                .Entry = True
                ' Adjusts the flag left by the default steps: DELETED becomes MODIFIED and ADDED
                ' becomes NOTHING. Any other flag value is kept as it is.
                If (.EditFlag = EDirtyFlag.DELETED) Then
                    .EditFlag = EDirtyFlag.MODIFIED
                ElseIf (.EditFlag = EDirtyFlag.ADDED) Then
                    .EditFlag = EDirtyFlag.NOTHING
                End If
                .KeyNo = objV2ProgramKey.KeyNo
                .Name = objV2ProgramKey.Name

                '< SendConfiguration>
                .SendMode = objV2ProgramKey.SendConfiguration.NotificationMode.Notification
                ' GetSendGroup maps the v2 text "Scan" or "Fax" to the matching enum value; any
                ' other text yields NONE.
                .SendGroup = GetSendGroup(objV2ProgramKey.SendConfiguration.SendGroup)

                '<AddressInfo>
                .AbbrNo = objV2ProgramKey.SendConfiguration.AddressInfo.AbbrNo
                .GroupAbbrNo = objV2ProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo
                ' Within the address info, the helper writes only the email, FTP, SMB, box and fax
                ' sub-objects, so any other address fields keep their default values.
                ConvertAddressInfo(objV2ProgramKey.SendConfiguration.AddressInfo, .AddressInfo)
                '</AddressInfo>

                '<FaxConfiguration>
                ConvertIfaxInfo(objV2ProgramKey.FaxConfiguration.IfaxMode.Capability, .SendBasic.Ifax)
                ConvertFaxInfo(objV2ProgramKey.FaxConfiguration.FaxCommonMode, .SendBasic.Fax)
                '</FaxConfiguration>
                '</SendConfiguration>

                '<ScanConfiguration>
                '<OriginalBasicMode>
                ConvertOriginalBasicMode(objV2ProgramKey.ScanConfiguration, objV2ProgramKey.JobCommonConfiguration, .OriginalBasicMode)
                '</OriginalBasicMode>

                '<SendDetailMode>
                ConvertSendDetailMode(objV2ProgramKey.SendConfiguration, objV2ProgramKey.JobCommonConfiguration, .SendDetailMode)
                ' This helper writes into the same SendDetailMode object as ConvertSendDetailMode,
                ' but to its Fax sub-object rather than Common and Email, so the order of the two
                ' calls does not change the result.
                ConvertSendDetailFaxMode(objV2ProgramKey.FaxConfiguration, .SendDetailMode)
                ' Every ModeSetting entry receives the same converted values as the top-level
                ' modes, so all entries end up identical in the mapped fields. For a zero-length
                ' array, UBound returns -1 and the loop body never runs.
                For i = 0 To UBound(.ModeSetting)
                    With .ModeSetting(i)
                        ConvertOriginalBasicMode(objV2ProgramKey.ScanConfiguration, objV2ProgramKey.JobCommonConfiguration, .OriginalBasicMode)
                        ConvertSendDetailMode(objV2ProgramKey.SendConfiguration, objV2ProgramKey.JobCommonConfiguration, .SendDetailMode)
                        ConvertSendDetailFaxMode(objV2ProgramKey.FaxConfiguration, .SendDetailMode)
                    End With
                Next

            End With
            Return objV1ProgramKey
        End Function

        ''' <summary>
        ''' Copies the destination details for each send type. FTP fields map one-to-one by name,
        ''' the SMB Host goes into the v1 Address field, the box Name into BoxName, and the email
        ''' ToInfo into ToMailAddress.
        ''' </summary>
        Private Shared Sub ConvertAddressInfo(ByVal objV2AddressInfo As bt.psa.v2.DataObject.Device.Address.Parameter.CAddressInfo, _
                                              ByRef objV1AddressInfo As DRADEVIO.PSA.ABU.Data.Info.Parameter.CAddressInfo)
            With objV1AddressInfo
                With .Email
                    .ToMailAddress = objV2AddressInfo.EmailMode.ToInfo
                End With
                With .Ftp
                    .Address = objV2AddressInfo.FtpServerMode.Address
                    .Folder = objV2AddressInfo.FtpServerMode.Folder
                    .User = objV2AddressInfo.FtpServerMode.User
                    .Password = objV2AddressInfo.FtpServerMode.Password
                    .Anonymous = objV2AddressInfo.FtpServerMode.Anonymous
                    .Passive = objV2AddressInfo.FtpServerMode.Passive
                    .Proxy = objV2AddressInfo.FtpServerMode.Proxy
                    .PortNo = objV2AddressInfo.FtpServerMode.PortNo
                End With
                With .Smb
                    .Address = objV2AddressInfo.SmbMode.Host
                    .Folder = objV2AddressInfo.SmbMode.Folder
                    .User = objV2AddressInfo.SmbMode.User
                    .Password = objV2AddressInfo.SmbMode.Password
                End With
                With .Box
                    .BoxID = objV2AddressInfo.BoxMode.BoxID
                    .BoxName = objV2AddressInfo.BoxMode.Name
                End With
                With .Fax
                    .PhoneNumber = objV2AddressInfo.FaxMode.PhoneNumber
                End With
            End With
        End Sub
        ''' <summary>
        ''' Copies the Ifax capability flags, each to the v1 field of the same name: the overall
        ''' capability, five resolution flags, three original-width flags and four compression
        ''' flags.
        ''' </summary>
        Private Shared Sub ConvertIfaxInfo(ByVal objV2IfaxMode As CCapability, _
                                           ByRef objV1IfaxMode As DRADEVIO.PSA.ABU.Data.Info.Parameter.CIfax)
            With objV1IfaxMode
                .IfaxCapability = objV2IfaxMode.IfaxCapability
                With .ResolutionCapability
                    .Resol200_100 = objV2IfaxMode.ResolutionCapability.Resol200_100
                    .Resol200_200 = objV2IfaxMode.ResolutionCapability.Resol200_200
                    .Resol300_300 = objV2IfaxMode.ResolutionCapability.Resol300_300
                    .Resol400_400 = objV2IfaxMode.ResolutionCapability.Resol400_400
                    .Resol600_600 = objV2IfaxMode.ResolutionCapability.Resol600_600
                End With
                With .PaperCapability
                    .FaxOriginalWidthA4 = objV2IfaxMode.PaperCapability.FaxOriginalWidthA4
                    .FaxOriginalWidthB4 = objV2IfaxMode.PaperCapability.FaxOriginalWidthB4
                    .FaxOriginalWidthA3 = objV2IfaxMode.PaperCapability.FaxOriginalWidthA3
                End With
                With .Compression
                    .Mh = objV2IfaxMode.Compression.Mh
                    .Mr = objV2IfaxMode.Compression.Mr
                    .Mmr = objV2IfaxMode.Compression.Mmr
                    .Jbig = objV2IfaxMode.Compression.Jbig
                End With
            End With
        End Sub
        ''' <summary>
        ''' The v1 FaxCapability receives the v2 NumberOfOriginal value, V34Modem maps to V34,
        ''' Overseas to International, and the communication line comes from CommLine.Line.
        ''' </summary>
        Private Shared Sub ConvertFaxInfo(ByVal objV2FaxMode As CFaxCommonMode, _
                                          ByRef objV1FaxMode As DRADEVIO.PSA.ABU.Data.Info.Parameter.CFaxMode)
            With objV1FaxMode
                .FaxCapability = objV2FaxMode.NumberOfOriginal
                .V34 = objV2FaxMode.V34Modem
                .Ecm = objV2FaxMode.Ecm
                .International = objV2FaxMode.Overseas

                .CommunicationLine = objV2FaxMode.CommLine.Line
            End With
        End Sub
        ''' <summary>
        ''' Called once for the top-level key and once per ModeSetting entry, each time with the
        ''' same v2 inputs. Page format, colour mode and density are translated by the Get* helpers.
        ''' Resolution, zoom, original size, book copy, erase margins and the special-original flags
        ''' are copied directly.
        ''' </summary>
        Private Shared Sub ConvertOriginalBasicMode(ByVal objV2ScanConfiguration As CScanConfiguration, _
                                                    ByVal objV2JobCommonConfiguration As CJobCommonConfiguration, _
                                                    ByRef objV1OriginalBasicMode As DRADEVIO.PSA.ABU.Data.Info.Parameter.COriginalBasicMode)
            With objV1OriginalBasicMode
                'normal
                .Entry = True
                .Resolution = objV2ScanConfiguration.Resolution.Type
                .FileFormat = objV2ScanConfiguration.FileFormat
                .PageFormat = GetPageFormat(objV2ScanConfiguration.OutputPageMode)
                .Duplex = objV2ScanConfiguration.DuplexMode
                ' GetAcs takes both the auto flag and the explicit colour mode; an explicit mode
                ' is used only when the auto flag parses as False.
                .Acs = GetAcs(objV2JobCommonConfiguration.ColorInfo.AutoInfo, objV2JobCommonConfiguration.ColorInfo.Mode)
                .AutoExpo = objV2JobCommonConfiguration.ImageAdjust.AutoExpo
                .MonochromeDensity = GetMonochromeDensity(objV2JobCommonConfiguration.ImageAdjust.MonochromeDensity)
                With .XYZoom
                    .X = objV2ScanConfiguration.Zoom.XYZoom.X
                    .Y = objV2ScanConfiguration.Zoom.XYZoom.Y
                End With
                .BindDirection = objV2ScanConfiguration.Bind.Direction

                With .OriginalSize
                    With .Dimension
                        .X = objV2ScanConfiguration.OriginalSize.Dimension.X
                        .Y = objV2ScanConfiguration.OriginalSize.Dimension.Y
                    End With
                    .SizeCode = objV2ScanConfiguration.OriginalSize.SizeCode
                    .FeedDirection = objV2ScanConfiguration.OriginalSize.FeedDirection
                End With

                '<OriginEdit>
                .BookCopy = objV2ScanConfiguration.BookCopy.BookCopyType
                ' The v2 book-copy Bind value becomes the v1 BookSeparation field, next to the
                ' BookCopyType copied above.
                .BookSeparation = objV2ScanConfiguration.BookCopy.Bind
                .DividedReading = objV2ScanConfiguration.DividedReading

                'special original mode
                .SpecialOriginMode = objV2ScanConfiguration.SpecialOriginModeType

                '<special original mode setting>
                .OriginalImageMode = objV2ScanConfiguration.OriginalImage.Type
                With .OriginalErase
                    .Center = objV2ScanConfiguration.OriginalErase.Center
                    .Top = objV2ScanConfiguration.OriginalErase.Top
                    .Bottom = objV2ScanConfiguration.OriginalErase.Bottom
                    .Left = objV2ScanConfiguration.OriginalErase.Left
                    .Right = objV2ScanConfiguration.OriginalErase.Right
                End With
                .FullImage = objV2ScanConfiguration.FullRangeImage
                .NegPosReverse = objV2ScanConfiguration.NegPosReverse
                .NoImageAreaErase = objV2ScanConfiguration.NoImageAreaErase
                'End of special original mode setting
                '</special original mode setting>
            End With
        End Sub
        ''' <summary>
        ''' Takes the email notification target from the v2 notification mode and the file name from
        ''' the common job name. SubjectNo is copied unchanged, and ContentsNo goes into ContentNo.
        ''' </summary>
        Private Shared Sub ConvertSendDetailMode(ByVal objV2SendConfiguration As CSendConfiguration, _
                                                 ByVal objV2JobCommonConfiguration As CJobCommonConfiguration, _
                                                 ByRef objV1SendDetailMode As DRADEVIO.PSA.ABU.Data.Info.Parameter.CSendDetailMode)
            With objV1SendDetailMode
                'common
                With .Common
                    .EmailNotification = objV2SendConfiguration.NotificationMode.EmailMode.ToInfo
                    .FileName = objV2JobCommonConfiguration.JobInfo.JobName
                End With

                'email
                With .Email
                    .SubjectNo = objV2SendConfiguration.EmailInfo.SubjectNo
                    .ContentNo = objV2SendConfiguration.EmailInfo.ContentsNo
                End With
            End With
        End Sub
        ''' <summary>
        ''' Reads every value from FaxSendMode: QuickSend, the timer's hour and minute, SubCode from
        ''' TxSUB, Pwd from TxPWD, and IdSend.
        ''' </summary>
        Private Shared Sub ConvertSendDetailFaxMode(ByVal objV2FaxConfiguration As CFaxConfiguration, _
                                                    ByRef objV1SendDetailMode As DRADEVIO.PSA.ABU.Data.Info.Parameter.CSendDetailMode)
            With objV1SendDetailMode
                'Fax
                With .Fax
                    .QuickSend = objV2FaxConfiguration.FaxSendMode.QuickSend
                    With .TimeAccessValue
                        .Hour = objV2FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                        .Minute = objV2FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                    End With
                    .SubCode = objV2FaxConfiguration.FaxSendMode.TxSUB
                    .Pwd = objV2FaxConfiguration.FaxSendMode.TxPWD
                    .IdSend = objV2FaxConfiguration.FaxSendMode.IdSend
                End With
            End With
        End Sub
#End Region

        ''' <summary>
        ''' Example: "Fax" gives ESendGroup.FAX, while a value such as "Copy" falls to Case Else and
        ''' gives NONE.
        ''' </summary>
        Private Shared Function GetSendGroup(ByVal strSendGroupV2 As String) As ABUEnum.ESendGroup
            Select Case strSendGroupV2
                Case "Scan"
                    Return ABUEnum.ESendGroup.SCAN
                Case "Fax"
                    Return ABUEnum.ESendGroup.FAX
                Case Else
                    Return ABUEnum.ESendGroup.NONE
            End Select
        End Function
        ''' <summary>
        ''' Example: "AllPage" gives "MultiPage". "PerPage" and any other value give "SinglePage",
        ''' so an unknown page mode is never rejected.
        ''' </summary>
        Private Shared Function GetPageFormat(ByVal strOutputPageModeV2 As String) As String
            Select Case strOutputPageModeV2
                Case "AllPage"
                    Return "MultiPage"
                Case "PerPage"
                    Return "SinglePage"
                Case Else
                    Return "SinglePage"
            End Select
        End Function
        ''' <summary>
        ''' strAutoV2 is parsed with CBool, so "True" and "False" in any letter case, as well as
        ''' numeric strings, are accepted, and other text raises InvalidCastException. When auto is
        ''' True the result is always "Auto". When auto is False, "FullColor" and "Grayscale" pass
        ''' through and "Black" becomes "Monochrome". Any other mode leaves the inner Select and
        ''' reaches the final Return, so ("False", "Twin") gives "Auto".
        ''' </summary>
        Private Shared Function GetAcs(ByVal strAutoV2 As String, ByVal strModeV2 As String) As String
            Select Case CBool(strAutoV2)
                Case False
                    Select Case strModeV2
                        Case "FullColor"
                            Return "FullColor"
                        Case "Black"
                            Return "Monochrome"
                        Case "Grayscale"
                            Return "Grayscale"
                        Case Else
                    End Select
                Case True
                    Return "Auto"
                Case Else
            End Select
            Return "Auto"
        End Function
        Private Shared Function GetMonochromeDensity(ByVal strDensityV2 As String) As String
            Select Case strDensityV2
                Case "-9"
                Case "-8"
                Case "-7"
                Case "-6"
                Case "-5"
                Case "-4"
                Case "-3"
                Case "-2"
                Case "-1"
                Case "0"
                Case "1"
                Case "2"
                Case "3"
                Case "4"
                Case "5"
                Case "6"
                Case "7"
                Case "8"
                Case "9"
            End Select
            Return ""
        End Function
    End Class
End Namespace
