' Turns V7.2 single-address entries into V3.2 ones by two routes. ConvertItem copies field by
' field into a new or an existing V3.2 entry. CreateCollection uses it to build a fresh
' collection, leaving out entries whose send mode is Fax or NotRegistered, and MoveCollection uses
' it to overwrite existing Appended or Modified V3.2 entries in place. The Convert overloads
' instead default a new V3.2 entry and pass it, with the source, to
' CTransferByReflection.Transfer. Both routes finish by mapping the edit flag through GetEditFlag,
' while IsEnableSendMode and ChengeBoolean serve as private helpers.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV32.Common.CCommon
Imports CEnumDefine = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Namespace V72toV32.Address
    ''' <summary>
    ''' Converts single-destination address entries from the V72 format to the V32 format.
    ''' CreateCollection filters by send mode, while Convert does not.
    ''' </summary>
    Public Class CAbbr

#Region "Public Method"
        '-----------------------------------------------------------------------------
        '機能：コレクションのコンバート処理(SendModeが使用可のみコレクションに追加)
        '-----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV72.Device.Address.CAbbrCollection) As v3.DataObjectV32.Device.Address.CAbbrCollection

            ' Entries are added in source order and skipped ones leave no gap, so the result can
            ' be shorter than sourceList and its indexes need not line up with it.
            Dim destList As New v3.DataObjectV32.Device.Address.CAbbrCollection
            Dim itemSource As v4.DataObjectV72.Device.Address.CAbbr
            Dim itemDest As v3.DataObjectV32.Device.Address.CAbbr

            For Each itemSource In sourceList
                If IsEnableSendMode(itemSource) = True Then
                    ' Nothing is passed as dest, so ConvertItem creates a new V3.2 entry and
                    ' returns it.
                    destList.Add(ConvertItem(itemSource, Nothing))
                End If
            Next itemSource

            Return destList

        End Function

        '-----------------------------------------------------------------------------
        '機能：コレクションの移行処理(SendModeが使用可の場合のみ、部品CD使用可否を移行する)
        '戻値：部品CD移行成功数
        '-----------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV72.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Dest slots are matched to source entries by position. For example, take destList
            ' with 5 entries, intStartIndex 2, and entries 2 to 4 flagged Appended, Registered and
            ' Modified; ConvertModeList becomes {2, 4}. With source entries Modified/Fax,
            ' Appended/Email, Deleted/SMB and Appended/Box, the Fax one is skipped, Email
            ' overwrites dest(2), SMB overwrites dest(4), and the loop exits at Box, returning 2.
            Dim indexSource As Integer
            Dim indexDest As Integer
            ' Holds the dest indexes that may be overwritten; it stays Nothing when none qualify
            ' and is only read when converModeCnt is above 0.
            Dim ConvertModeList() As Integer = Nothing
            Dim converModeCnt As Integer = 0
            Dim convertSuccessCnt As Integer = 0
            Dim itemSource As v4.DataObjectV72.Device.Address.CAbbr
            Dim itemDest As v3.DataObjectV32.Device.Address.CAbbr

            ' When intStartIndex >= Count, so that no dest entry remains from
            ' intStartIndex to the end, nothing is scanned and 0 is returned.
            If intStartIndex < destList.Count Then
                ' Only entries from intStartIndex onward are candidates, so earlier dest entries
                ' are never overwritten; intStartIndex is expected to be 0 or more, as it is used
                ' directly as the first index.
                For indexDest = intStartIndex To (destList.Count - 1)
                    Select Case destList(indexDest).EditFlag
                        ' Only Appended and Modified dest entries receive data; Registered,
                        ' Deleted and all other flags are passed over.
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                            '更新対象インデックスの更新
                            ReDim Preserve ConvertModeList(converModeCnt)
                            ConvertModeList(converModeCnt) = indexDest
                            converModeCnt = converModeCnt + 1
                    End Select
                Next indexDest
                '更新対象の部品CD使用可否を移行
                If converModeCnt > 0 Then
                    ' Pairing is purely positional: the n-th qualifying source entry overwrites
                    ' destList(ConvertModeList(n)). Once all converModeCnt slots are filled, the
                    ' remaining qualifying source entries are not moved.
                    For Each itemSource In sourceList
                        ' Source entries qualify when flagged Appended, Modified or Deleted,
                        ' unlike the dest scan, which does not accept Deleted.
                        Select Case itemSource.EditFlag
                            Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If IsEnableSendMode(itemSource) = True Then
                                    ' The check comes before the conversion, so the first
                                    ' qualifying source entry beyond the last slot ends the loop
                                    ' and is not converted.
                                    If convertSuccessCnt >= converModeCnt Then Exit For
                                    ' The slot already holds an entry, so ConvertItem overwrites
                                    ' that entry's fields, its EditFlag included, instead of
                                    ' creating a new one.
                                    ConvertItem(itemSource, destList(ConvertModeList(convertSuccessCnt)))
                                    convertSuccessCnt = convertSuccessCnt + 1
                                End If
                        End Select
                    Next itemSource
                End If
            End If

            ' The return value counts the overwritten dest entries, from 0 up to converModeCnt.
            Return convertSuccessCnt

        End Function

        '-----------------------------------------------------------------------------
        '機能：SendModeが使用可能かを返す
        '-----------------------------------------------------------------------------
        Private Shared Function IsEnableSendMode(source As v4.DataObjectV72.Device.Address.CAbbr) As Boolean

            ' WhatIsMySendMode on the source entry gives the mode that the Select below
            ' classifies.
            Dim sendmode As v4.DataObjectV72.Device.Common.CEnumDefine.SendModeType
            sendmode = source.WhatIsMySendMode()

            ' Select Case takes the first Case that matches, so NotRegistered returns False even
            ' though it also appears in the True list; every mode other than Fax and
            ' NotRegistered, listed or not, returns True.
            Select Case sendmode

                Case v4.DataObjectV72.Device.Common.CEnumDefine.SendModeType.Fax, v4.DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        v4.DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case v4.DataObjectV72.Device.Common.CEnumDefine.SendModeType.Box, _
                        v4.DataObjectV72.Device.Common.CEnumDefine.SendModeType.Email, v4.DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        v4.DataObjectV72.Device.Common.CEnumDefine.SendModeType.SMB, v4.DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                        v4.DataObjectV72.Device.Common.CEnumDefine.SendModeType.WebDav
                    Return True

                Case Else
                    Return True

            End Select

        End Function

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV72.Device.Address.CAbbr, ByRef dest As v3.DataObjectV32.Device.Address.CAbbr) As v3.DataObjectV32.Device.Address.CAbbr

            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' receives the new entry; CreateCollection uses the return value instead.
            If dest Is Nothing Then
                ' A new entry here is not passed through SetDefault as it is in Convert, so fields
                ' not copied below keep their constructor values.
                dest = New v3.DataObjectV32.Device.Address.CAbbr
            End If

            Dim item As v3.DataObjectV32.Device.Address.CAbbr
            ' item is only another name for dest, so the field writes below go to the same object
            ' that is returned.
            item = dest

            item.AbbrNo = source.AbbrNo
            item.Name = source.Name
            item.SearchKey = source.SearchKey
            item.IsWellUse = source.IsWellUse
            item.EnableCommunicationSetting = source.EnableCommunicationSetting
            ' The licence object is always replaced: usage is fixed to "Level" and group number to
            ' "0", and only the permitted level comes from source, whatever the source's usage or
            ' group values were.
            item.ReferLicence = New v3.DataObjectV32.Device.Address.Parameter.CReferLicence
            item.ReferLicence.UseReferLicence = "Level"
            item.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            item.ReferLicence.ReferGroupNo = "0"

            ' The send configuration is filled member by member into dest's existing nested
            ' objects, so SendConfiguration and each nested part must already exist on dest.
            With item.SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup

                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With

                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With

                .TargetAddressType = source.SendConfiguration.TargetAddressType

                ' The settings for every address kind (FTP, SMB, box, fax, Internet fax, SIP fax,
                ' IP-address fax, WebDAV) are copied whatever SendMode says, so the settings of
                ' inactive kinds carry over too.
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    With .FtpServerMode
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                    End With

                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With

                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With

                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' S/MIME settings are copied field by field into dest's existing SmimeSetting
                    ' rather than by replacing that object.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            '
            '   FaxConfiguration
            '
            With item.FaxConfiguration

                ' ネットワークFax
                With .NetworkFaxMode
                    .Model = source.FaxConfiguration.NetworkFaxMode.Model
                End With

                ' FAXモード共通 
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        ' After Line is copied, a source line of "Line3" or "Line4" also sets this
                        ' CommLine member to "None"; any other line leaves it unchanged. The
                        ' source Line must not be Nothing, since Equals is called on it.
                        If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") = True OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") = True) Then
                            .CommLine = "None"
                        End If
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With

                ' FAX送信モード 
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With

                ' IFAXモード 
                With .IfaxMode

                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        ' 解像度機能設定
                        With .ResolutionCapability
                            ' The V72 resolution flags are strings, and ChengeBoolean maps an
                            ' empty one to False.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        ' 用紙機能設定
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With

                        ' 圧縮可否 
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With

                    End With

                End With

            End With

            ' The edit flag is mapped through GetEditFlag, so an entry overwritten by
            ' MoveCollection takes the source entry's flag.
            item.EditFlag = GetEditFlag(source.EditFlag)

            ' dest and item are the same object, so returning dest returns the filled entry.
            Return dest
        End Function
        '-------------------------------------------------------------------------------
        '機能：値チェック処理
        '引数：[in]strParam As String
        '戻り：True:strParamがTrueの場合
        '      False:strParamがFalseの場合、またはstrParamが空の場合
        '-------------------------------------------------------------------------------
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic a Nothing string also equals "", so Nothing returns False as well.
            If strParam = "" Then
                Return False
            End If

            ' The Visual Basic conversion accepts "True" or "False" in any letter case and numeric
            ' text ("0" gives False, "1" gives True); any other text throws InvalidCastException.
            Return CType(strParam, Boolean)

        End Function

        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV72.Device.Address.CAbbrCollection) As v3.DataObjectV32.Device.Address.CAbbrCollection

            ' Every source entry is converted with no send-mode filtering, so count and order
            ' match sourceList, and an empty list gives an empty collection.
            Dim destList As New v3.DataObjectV32.Device.Address.CAbbrCollection
            Dim item As v4.DataObjectV72.Device.Address.CAbbr
            For Each item In sourceList
                destList.Add(CAbbr.Convert(item))
            Next item

            Return destList

        End Function

        Public Shared Function Convert(ByVal source As v4.DataObjectV72.Device.Address.CAbbr) As v3.DataObjectV32.Device.Address.CAbbr

            Dim item As New v3.DataObjectV32.Device.Address.CAbbr
            ' Defaults come first, so anything Transfer leaves alone keeps its SetDefault value.
            item.SetDefault(True)

            Dim dest As Object = item
            CTransferByReflection.Transfer(source, dest)

            ' This is set after the transfer, so the mapped flag replaces whatever Transfer wrote
            ' to EditFlag.
            item.EditFlag = GetEditFlag(source.EditFlag)

            Return item
        End Function

#End Region

    End Class

End Namespace
