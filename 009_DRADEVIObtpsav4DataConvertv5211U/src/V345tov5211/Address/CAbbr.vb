' Converts CAbbr address entries from the V345 data objects into V5211 ones, either into a new
' collection or into slots of an existing V5211 collection. There are two paths. CreateCollection
' and MoveCollection copy fields one by one through ConvertItem and drop any entry whose send mode
' IsEnableSendMode rejects. Both Convert overloads copy by reflection onto a target filled with
' defaults and keep every entry. MoveCollection fills only destination slots flagged Modified or
' Deleted, in order, and keeps each slot's own AbbrNo. Every path sets the edit flag through
' CCommon.GetEditFlag after copying the other fields.
Option Strict On

Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V5211 = DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V345tov5211.Address
    ''' <summary>
    ''' Has no fields, and every member is Shared and works only on its arguments, so calls go
    ''' through the class name.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' CAbbrCollectionオブジェクトを作成します。
        ''' 変換元データCAbbrCollectionオブジェクトから作成します。
        ''' </summary>
        ''' <param name="sourceList">元となるソースデータ</param>
        ''' <returns>新規にインスタンスしたCAbbrCollectionオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
            ' Starts empty and is never returned as Nothing, so an empty source or one with only
            ' unsupported send modes gives an empty collection.
            Dim res As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection

            ' Kept items stay in source order, and the result can be shorter than the source. For
            ' example, five sources with one SMB entry give four items.
            For Each target As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr In sourceList
                ' ConvertItem receives Nothing as dest, so it allocates a new V5211 CAbbr for each
                ' kept source instead of writing into an existing object.
                If IsEnableSendMode(target) Then
                    '送信モードによる変換が可能な場合
                    res.Add(CAbbr.ConvertItem(target, Nothing))
                End If
            Next

            Return res
        End Function
        ''' <summary>
        ''' 既存のCAbbrCollectionオブジェクトにデータを格納します。
        ''' </summary>
        ''' <param name="sourceList">元となるソースデータ</param>
        ''' <param name="destList">変換先のデータ</param>
        ''' <param name="intStartIndex">編集対象とする配列の開始インデックス</param>
        ''' <returns>変換された件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection, _
                            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection, _
                            ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Grows by one element for each qualifying destination slot, so element k holds the
            ' destList position of the k-th target slot. It stays Nothing when no slot qualifies,
            ' and the count check below prevents it from being read in that case.
            Dim iSourceIndex() As Integer = Nothing
            ' Counts the destination slots flagged Modified or Deleted from intStartIndex on,
            ' which is the most sources that can be placed.
            Dim iCountTargets As Integer = 0
            ' Counts the slots filled so far. It is also the next position to read in iSourceIndex
            ' and the value returned.
            Dim iSourceIndexCount As Integer = 0
            Dim targetBase As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr

            ' A start index at or beyond Count skips all work and returns 0, which covers an empty
            ' destList with any non-negative start.
            If intStartIndex <= destList.Count - 1 Then
                '編集対象数が１件以上の場合
                For i = intStartIndex To destList.Count - 1
                    '編集対象数をカウントし、尚且つインデックステーブルを作成
                    Select Case destList(i).EditFlag
                        ' Only Modified and Deleted slots become targets, and slots with any other
                        ' flag keep their contents. Example: with start 1 and flags Modified,
                        ' another flag and Deleted at positions 1 to 3, iSourceIndex becomes {1,
                        ' 3} and iCountTargets becomes 2.
                        Case V5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                         V5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' ReDim Preserve keeps the positions already recorded while adding
                            ' room for one more.
                            ReDim Preserve iSourceIndex(iCountTargets)
                            iSourceIndex(iCountTargets) = i
                            iCountTargets += 1
                    End Select
                Next

                ' In the example above there are two target slots, at positions 1 and 3 of
                ' destList.
                If iCountTargets >= 1 Then
                    '編集対象が存在する場合
                    For Each targetBase In sourceList
                        ' Stops as soon as every target slot is filled, and any further editable
                        ' sources are ignored.
                        If iSourceIndexCount >= iCountTargets Then
                            Exit For
                        End If
                        ' A source flagged anything other than Appended, Modified or Deleted does
                        ' not use up a slot.
                        Select Case targetBase.EditFlag
                            ' An editable source whose send mode is SMB, BOX or WEBDAV is skipped
                            ' without using up a slot, so the next supported source takes that
                            ' slot.
                            Case V345.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 V345.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 V345.Device.Common.CEnumDefine.EEditFlag.Deleted
                                '編集対象である場合

                                '送信モードの確認
                                If IsEnableSendMode(targetBase) Then
                                    '変換が可能な送信モードである場合
                                    '宛先変換関連で実装　2009-04-24
                                    Dim strAbbrNo As String = destList(iSourceIndex(iSourceIndexCount)).AbbrNo
                                    ' dest is not Nothing here, so ConvertItem overwrites that
                                    ' slot's fields in place instead of allocating. The slot's
                                    ' AbbrNo was saved on the line above because ConvertItem
                                    ' replaces it with the source's value.
                                    ConvertItem(targetBase, destList(iSourceIndex(iSourceIndexCount)))
                                    ' Restores only the top-level AbbrNo.
                                    ' SendConfiguration.AddressInfo.AbbrNo keeps the source value
                                    ' that ConvertItem wrote.
                                    destList(iSourceIndex(iSourceIndexCount)).AbbrNo = strAbbrNo
                                    '宛先変換関連で実装　2009-04-24
                                    iSourceIndexCount += 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' Returns the number of slots filled, which is less than iCountTargets when supported
            ' editable sources run out. For example, two target slots and only one supported
            ' editable source return 1.
            Return iSourceIndexCount
        End Function
        ''' <summary>
        ''' 省略入力が実装可能な不段オブジェクトか調査します。
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>結果</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr) As Boolean
            ' Decides from the value that WhatIsMySendMode returns, not from
            ' SendConfiguration.AddressInfo.SendMode.
            Select Case source.WhatIsMySendMode
                Case V345.Device.Common.CEnumDefine.SendModeType.SMB, _
                     V345.Device.Common.CEnumDefine.SendModeType.BOX, _
                     V345.Device.Common.CEnumDefine.SendModeType.WEBDAV

                    'サポートされない送信モードの場合
                    Return False

                Case Else
                    ' Any send mode other than the three listed is accepted.
                    Return True

            End Select
        End Function
        ''' <summary>
        ''' 省略入力１件を変換します。
        ''' </summary>
        ''' <param name="source">変換元となるデータ</param>
        ''' <param name="dest">変換先となるデータ</param>
        ''' <returns>変換先データ。</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V345.Device.Address.CAbbr, ByRef dest As V5211.Device.Address.CAbbr) As V5211.Device.Address.CAbbr
            '2009-07-01 配列の初期化方法を変更　START
            If dest Is Nothing Then
                ' The new instance is written back through the ByRef parameter and also returned.
                ' When the caller supplies dest, any field not assigned below keeps its existing
                ' value.
                dest = New V5211.Device.Address.CAbbr()
            End If
            '2009-07-01 配列の初期化方法を変更　END
            With dest

                ' Copies field by field rather than by reflection. The assignments through
                ' SendConfiguration, FaxConfiguration and their children assume those nested
                ' objects already exist on dest, because none are created here.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'Start Issue 00005213
                .SendConfiguration.SendGroup = source.SendConfiguration.SendGroup
                .SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                .SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                .SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                .SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                .SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType
                .SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode
                'End Issue 00005213

                'Start Issue:00005210 2010/11/24
                .SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                'End Issue:00005210 2010/11/24

                'FTPサーバモード追加
                .SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                .SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                .SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                .SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                .SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                .SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                .SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                .SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive

                '※2010/05/10 Issue00004286[1]対応 START
                'SMBモード追加
                '以下を追加する
                .SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                .SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User
                .SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                .SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                '※2010/05/10 Issue00004286[1]対応 END

                .SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                .SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                'Start Issue 00005213
                .SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                .SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                .SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                'End Issue 00005213

                .SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                .SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

                'WebDAV用追加
                .SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                .SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                .SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                .SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                .SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                .SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                .SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User

                ' The AbbrNo and GroupAbbrNo links are copied as they are, without being
                ' renumbered for the destination.
                .SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                .SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                ' Fax settings copy across one to one with no value change, except the resolution
                ' flags further down.
                .FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                .FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                .FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                .FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                .FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                .FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                .FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                .FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                .FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                .FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                .FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                .FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                .FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                .FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                .FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                .FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                .FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                ' Hour and Minute are copied separately, with no range check.
                .FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                .FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                .FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                .FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                .FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                ' Under Option Strict On these resolution values go through a String parameter, so
                ' V345 holds them as text while V5211 holds Booleans. ChengeBoolean does the
                ' conversion, and an empty value becomes False.
                .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                .FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                .FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                .FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                .FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                .FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                .FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                .FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                ' Set after all other copied fields. GetEditFlag maps the V345 edit flag to the
                ' V5211 one.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V345tov5211.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ' Returns the same object that dest now refers to, so callers can use either one.
            Return dest
        End Function
        '※2010/05/10 Issue00004286[2]対応 START
        'Facsimile宛先防止対応
        '以下のような関数を作成する
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string equality treats Nothing as equal to "", so both Nothing and an empty
            ' string return False.
            If strParam = "" Then
                Return False
            Else
                ' Any other text goes through CBool. "True", "False" and numeric strings such as
                ' "1" or "0" convert, and other text throws InvalidCastException out through
                ' ConvertItem.
                Return CBool(strParam)
            End If
        End Function
        '※2010/05/10 Issue00004286[2]対応 END
        ''' <summary>
        ''' 省略入力オブジェクトを変換する。
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換先データ。新規にインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
            '転送インスタンスを作成
            Dim res As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this converts every source item whatever its send mode, so
            ' the output has the same count and order as the input.
            For Each targetBase As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr In sourceList
                res.Add(Convert(targetBase))
            Next
            Return res
        End Function
        ''' <summary>
        ''' 省略入力オブジェクトを変換する。
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換先データ。新規にインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
            '転送インスタンスを作成
            Dim target As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr
            '上記で入れることの初期変数を設定する
            target.SetDefault(True)

            ' SetDefault(True) runs before the transfer, so any property the transfer leaves alone
            ' still holds its default. The transfer then copies source values onto target through
            ' objTarget.
            Dim objTarget As Object = target
            CTransferByReflection.Transfer(source, objTarget)

            ' Assigned after the transfer, so the mapped flag is EditFlag's final value whatever
            ' the transfer wrote there.
            target.EditFlag = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V345tov5211.Common.CCommon.GetEditFlag(source.EditFlag)

            '変換データオブジェクトを呼び出し元に返す
            Return target
        End Function
    End Class
End Namespace
