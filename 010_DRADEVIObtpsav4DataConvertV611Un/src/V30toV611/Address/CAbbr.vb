' Converts address book entries from the v3.DataObjectV30 model into the v4.DataObjectV611 model.
' CreateCollection builds a new destination collection. MoveCollection instead reuses destination
' slots flagged Deleted or Modified and overwrites them in place with qualifying source entries.
' Both methods filter source entries through IsEnableSendMode and pass each kept entry to
' ConvertItem. ConvertItem copies the fields one by one and maps the edit flag through CCommon. It
' creates a destination object only when it is given Nothing; otherwise it writes into the object
' it receives.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Common

Namespace V30toV611.Address
''' <summary>
''' Holds only Shared methods, so it is used without an instance and keeps no state between calls.
''' </summary>
Public Class CAbbr

#Region "Comvert Method"

    ''' <summary>
    ''' コレクションのコンバート処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection) As v4.DataObjectV611.Device.Address.CAbbrCollection

        ' The result always starts empty, so an empty source list returns an empty collection, not
        ' Nothing.
        Dim destList As New v4.DataObjectV611.Device.Address.CAbbrCollection
        ' Source order is kept: kept entries are added in the order the enumerator yields them,
        ' and a skipped entry leaves no gap.
        For Each source As v3.DataObjectV30.Device.Address.CAbbr In sourceList
            '   暗号化avoBoxとUSBMemory機能を除く
            If IsEnableSendMode(source) Then
                ' Passing Nothing makes ConvertItem create a fresh destination object for each
                ' entry, so no two list items share an instance.
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next

        Return destList

    End Function

    ''' <summary>
    ''' コレクションの移動処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        Dim intNum As Integer
        Dim intCount As Integer
        Dim count As Integer
        ' Grows one element at a time through ReDim Preserve in the first loop and stays Nothing
        ' when no slot qualifies; it is read only after intCount is checked to be above zero.
        Dim intIndex() As Integer = Nothing

        ' intCount counts the reusable slots found; count counts the source entries moved into
        ' them and becomes the return value.
        intCount = 0
        count = 0

        With destList
            ' Work is done only when intStartIndex is below Count. With the start beyond the last
            ' index, nothing changes and 0 is returned.
            If Not intStartIndex >= .Count Then
                ' First pass: records, in ascending order, the index of every entry from
                ' intStartIndex to the end whose flag is Deleted or Modified; entries with any
                ' other flag are left untouched.
                For intNum = intStartIndex To destList.Count - 1
                    Select Case destList.Item(intNum).EditFlag
                        Case v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted, v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intIndex(intCount)
                            intIndex(intCount) = intNum
                            intCount = intCount + 1
                    End Select
                Next

                '   変更、削除項目が存在した場合
                If intCount > 0 Then
                    ' Second pass: source entries flagged Appended, Registered or Modified fill
                    ' the recorded slots in order, and the first qualifying entry takes the lowest
                    ' index. Example: Count 5, intStartIndex 2, and flags Registered, Deleted,
                    ' Modified at 2, 3, 4 give intIndex {3, 4}; with three qualifying source
                    ' entries, the first two overwrite items 3 and 4, and 2 is returned.
                    For Each original As v3.DataObjectV30.Device.Address.CAbbr In sourceList
                        Select Case original.EditFlag
                            Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                '   暗号化avoBoxとUSBMemory機能を除く
                                If count < intCount AndAlso IsEnableSendMode(original) Then
                                    ' The slot object is overwritten in place, including its
                                    ' EditFlag, which then follows the source flag instead of
                                    ' Delete or Update. Qualifying source entries beyond
                                    ' intCount are not moved, as no slot remains for them.
                                    Dim strAbbrNo As String = destList.Item(intIndex(count)).AbbrNo
                                    ' ConvertItem copies the source AbbrNo into the slot, so the
                                    ' slot's own number is saved beforehand and written back next;
                                    ' without that, the moved entry would carry the source's
                                    ' number instead of the slot's.
                                    ConvertItem(original, destList.Item(intIndex(count)))
                                    destList.Item(intIndex(count)).AbbrNo = strAbbrNo
                                    count = count + 1
                                End If
                        End Select
                    Next
                End If
            End If
        End With

        ' Returns the number of slots overwritten, from 0 up to the number of Deleted or Modified
        ' slots found.
        Return count

    End Function

    ''' <summary>
    ''' 変換対象の送信モードかどうかの判定
    ''' </summary>
    ''' <param name="source">変換元情報格納アドレス帳エントリー(究極実機)データクラス</param>
    ''' <returns>変換対象の場合True</returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As v3.DataObjectV30.Device.Address.CAbbr) As Boolean

        ' The send mode is asked once per entry; only NotRegistered makes the entry skipped, and
        ' every other mode counts as convertible.
        Select Case source.WhatIsMySendMode()
            Case v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select

    End Function
#End Region

#Region "Convert Method"

    ''' <summary>
    ''' データコンバート処理.
    ''' </summary>
    ''' <param name="source">変換元情報格納アドレス帳エントリー(究極実機)データクラス</param>
    ''' <param name="dest">変換先情報格納アドレス帳エントリークラス</param>
    ''' <returns>変換先CAbbr</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.Address.CAbbr, _
                                       ByRef dest As v4.DataObjectV611.Device.Address.CAbbr) _
        As v4.DataObjectV611.Device.Address.CAbbr

        ' The ByRef parameter lets the caller's variable receive the new object when it passed
        ' Nothing; a non-Nothing dest is overwritten field by field instead.
        If dest Is Nothing Then
            dest = New v4.DataObjectV611.Device.Address.CAbbr
        End If

        ' Nested parts such as SendConfiguration, FaxConfiguration and their sub-modes are written
        ' through, not created here, so they must already exist on dest; only ReferLicence is
        ' replaced by a new object.
        With dest
            '   アドレス帳エントリー
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            '   権限
            .ReferLicence = New v4.DataObjectV611.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            '   送信配信先先
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup

                '   メール配信
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With

                '   メール件名／本文
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With

                .TargetAddressType = source.SendConfiguration.TargetAddressType

                With .AddressInfo
                    ' Every send-mode block below is copied whatever SendMode holds, so settings
                    ' of modes not in use travel along as well.
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    With .FtpServerMode
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        ' Passwords for FTP and SMB are copied as they stand, with no conversion.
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

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    With .WebDavMode
                        '   Webdav
                    End With
                End With
            End With

            '   送信パラメーター
            With .FaxConfiguration
                '   対応機種
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                '   FAX共通モード
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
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


                With .IfaxMode
                    With .Capability
                        ' The v3 iFax capability values go through CCommon.ChengeBoolean to become
                        ' the v4 Is flags, while the paper and compression flags further down are
                        ' copied directly.
                        .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                        With .ResolutionCapability
                            .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With

                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With
            End With
            ' Set last and mapped by CCommon.GetEditFlag, because v3 and v4 each have their own
            ' EEditFlag enum.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With

        ' Returns the same object held in dest, so a caller may use either the return value or the
        ' ByRef argument.
        Return dest

    End Function

#End Region

End Class
End Namespace
