' Converts address-book abbreviation entries from the V511s data model into the V53 model.
' CreateCollection and MoveCollection both skip entries that IsEnableSendMode rejects, and both
' map fields through ConvertItem. CreateCollection builds a new collection, while MoveCollection
' overwrites existing destination items in place. Convert copies every entry without filtering,
' using SetDefault plus a reflection-based transfer instead. Every path ends by mapping EditFlag
' through Common.CCommon.GetEditFlag, and the class keeps no state, so its shared methods can be
' called in any order.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4

Namespace V511stoV53.Address
Public Class CAbbr

#Region "Publicメソッド"

    ''' <summary>
    ''' Builds a fresh V53 collection in source order, adding only entries whose send mode is
    ''' allowed. Passing Nothing to ConvertItem makes it allocate a new destination object for each
    ''' entry. An empty source gives an empty collection, and the result can be shorter than the
    ''' source.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV511s.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection

        Dim myDestList As New DataObjectV53.Device.Address.CAbbrCollection

        Dim abbr As DataObjectV511s.Device.Address.CAbbr

        For Each abbr In sourceList
            If IsEnableSendMode(abbr) Then
                myDestList.Add(ConvertItem(abbr, Nothing))
            End If
        Next


        Return myDestList

    End Function

    ''' <summary>
    ''' Overwrites reusable slots in destList with allowed source entries and returns how many were
    ''' written. A slot is any destList item at or after intStartIndex whose EditFlag is Deleted or
    ''' Registered, and slots are filled in ascending index order. Example: with intStartIndex 1 and
    ''' flags from index 1 of Registered, another flag, Deleted, another flag, the slots are {1, 3}.
    ''' With three qualifying source entries, the first two fill items 1 and 3, the third is not
    ''' moved, and the result is 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV511s.Device.Address.CAbbrCollection, _
                                        ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, _
                                        ByVal intStartIndex As Integer) As Integer

        Dim i As Integer
        Dim CntArray() As Integer
        Dim cnt As Integer
        Dim Source As DataObjectV511s.Device.Address.CAbbr

        Dim myNextList As DataObjectV53.Device.Address.CAbbrCollection
        ' myNextList refers to the same collection object as destList, so the items changed below
        ' are the caller's own items; the ByRef parameter itself is never reassigned.
        myNextList = destList

        cnt = 0
        Dim intOrgItemCount As Integer = 0

        ' A start index past the last item, which also covers an empty destList, leaves cnt at 0,
        ' so nothing is moved and 0 is returned.
        If intStartIndex <= myNextList.Count - 1 Then


            For i = intStartIndex To myNextList.Count - 1


                Select Case myNextList(i).EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case Else
                        ' Any flag other than Deleted or Registered marks an item that is not
                        ' reused as a slot.
                        Continue For
                End Select

                ' CntArray grows by one per matching slot and stays unallocated when none match,
                ' which is why it is only read under the cnt > 0 check.
                ReDim Preserve CntArray(cnt)
                CntArray(cnt) = i
                cnt += 1

            Next


            If cnt > 0 Then


                ' Qualifying source entries beyond the cnt slots are not moved.
                For Each Source In sourceList

                    Select Case Source.EditFlag
                        ' Only source entries flagged Registered, Appended or Modified are
                        ' candidates; any other flag is passed over without using up a slot.
                        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                            If IsEnableSendMode(Source) = True Then
                                If intOrgItemCount >= cnt Then Exit For
                                ' ConvertItem overwrites AbbrNo with the source's value, so the
                                ' slot's AbbrNo is saved here and restored right after. The
                                ' destination item keeps its original AbbrNo while taking all the
                                ' source's other fields.
                                Dim strAbbrNo As String = myNextList(CntArray(intOrgItemCount)).AbbrNo
                                ' The item passed here is not Nothing, so ConvertItem fills the
                                ' existing object rather than allocating one, and its return value
                                ' is not needed.
                                ConvertItem(Source, myNextList(CntArray(intOrgItemCount)))
                                myNextList(CntArray(intOrgItemCount)).AbbrNo = strAbbrNo
                                intOrgItemCount += 1
                            End If
                        Case Else
                    End Select

                Next


            End If

        End If

        'Destの更新
        myNextList = Nothing

        ' The count equals the number of slots filled, which is never more than cnt.
        Return intOrgItemCount

    End Function

    ' 機能/制限/禁止
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV511s.Device.Address.CAbbr) As Boolean

        '禁止
        Select Case source.WhatIsMySendMode
            ' Returns False only for NotRegistered, SipFax and IPAddressFax. Select Case takes the
            ' first matching Case, so NotRegistered is settled here, and every other mode, whether
            ' listed in the next Case or not, falls through to Return True.
            Case DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV511s.Device.Common.CEnumDefine.SendModeType.SipFax, _
                DataObjectV511s.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                Return False
            Case DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV511s.Device.Common.CEnumDefine.SendModeType.Fax, _
                DataObjectV511s.Device.Common.CEnumDefine.SendModeType.IFax, _
                DataObjectV511s.Device.Common.CEnumDefine.SendModeType.Email, _
                DataObjectV511s.Device.Common.CEnumDefine.SendModeType.Box
                '確認画面と同じ
            Case Else
        End Select

        Return True

    End Function


    ''' <summary>
    ''' Copies source into dest field by field and returns dest, creating dest when Nothing is
    ''' passed; an existing dest is changed in place. The nested With blocks write into sub-objects
    ''' of dest such as SendConfiguration and FaxConfiguration without creating them, so those must
    ''' already exist on dest. ReferLicence alone is replaced by a new object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.Address.CAbbr, ByRef dest As DataObjectV53.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr

        If dest Is Nothing Then
            dest = New DataObjectV53.Device.Address.CAbbr
        End If

        With dest

            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ver1.0新規追加
            .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
            ' ReferLicence is not copied as a whole: UseReferLicence is fixed to "Level" and
            ' ReferGroupNo to "0", and only ReferPossibleLevel comes from the source.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' The address info copies the settings for every send mode, whatever the entry's
            ' SendMode is, so the destination holds all of them.
            With .SendConfiguration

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

                    '2009.06.25 ADD>>>
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With
                    '2009.06.25 ADD<<<

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With

            End With

            With .FaxConfiguration

                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                With .FaxCommonMode

                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                    ' The combination of both flags set is not carried over: ECM off is kept and
                    ' IsV34ModemOFF is cleared. For example, source IsEcmOFF True and
                    ' IsV34ModemOFF True gives dest IsEcmOFF True and IsV34ModemOFF False; any
                    ' other combination is copied unchanged.
                    If .IsV34ModemOFF AndAlso .IsEcmOFF Then
                        .IsV34ModemOFF = False
                    End If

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

                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        With .ResolutionCapability
                            ' The source holds these resolution flags as strings, so ChengeBoolean
                            ' turns each one into the Boolean the V53 model expects.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

            ' EditFlag is not copied directly but mapped through GetEditFlag, after all other
            ' fields are set.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest

    End Function
    ''' <summary>
    ''' Returns False for an empty string, and also for Nothing, since VB string equality treats
    ''' Nothing as empty. Any other value goes through CBool, which accepts True or False text in
    ''' any letter case or a numeric string (nonzero gives True) and throws InvalidCastException on
    ''' anything else.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)
    End Function

    ''' <summary>UnityデータをV53データにコンバートする関数</summary>
    ''' <param name="sourceList">コンバート元オブジェクト</param>
    ''' <returns>コンバート先オブジェクト</returns>
    Public Shared Function Convert(ByVal sourceList As DataObjectV511s.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection

        'コンバータ実行
        Dim myDestList As New DataObjectV53.Device.Address.CAbbrCollection

        Dim abbr As DataObjectV511s.Device.Address.CAbbr

        For Each abbr In sourceList

            ' Unlike CreateCollection, every entry is converted, including send modes that
            ' IsEnableSendMode rejects, and through the reflection path rather than ConvertItem.
            myDestList.Add(Convert(abbr))
        Next abbr

        Return myDestList

    End Function

    ''' <summary>UnityデータをV53データにコンバートする関数</summary>
    ''' <param name="source">コンバート元オブジェクト</param>
    ''' <returns>コンバート先オブジェクト</returns>
    Public Shared Function Convert(ByVal source As DataObjectV511s.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr

        'コンバータ実行
        Dim dest As New DataObjectV53.Device.Address.CAbbr
        ' SetDefault(True) runs first so the transfer comes after the defaults and can replace
        ' them. EditFlag is assigned after the transfer, so the mapped value is the one that is
        ' kept.
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CType(dest, Object))

        'EditFlagのコンバート
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region

End Class
End Namespace
