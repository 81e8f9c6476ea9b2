' Converts V5.3 address-book data into V5.1S objects: abbreviated addresses, group addresses and
' program keys, plus IP filtering ranges. Abbreviated addresses have two paths. CreateCollection
' and MoveCollection go through ConvertItem, which copies each field by hand and skips entries
' that IsEnableSendMode rejects. The Convert overloads instead build a defaulted object, copy by
' reflection and do no filtering. MoveCollection works on an existing V5.1S list, reusing its
' Appended and Deleted slots from a given start index instead of appending. Group addresses are
' copied field by field and program keys by reflection; each converted address, group and program
' key ends with its edit flag mapped through CCommon.GetEditFlag, while IP filtering appends
' converted admission and rejection ranges onto a target object.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53tov511s.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V53tov511s.Address

  ''' <summary>
  ''' Abbrに関するコンバートを行います
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CAbbr


    ''' <summary>
    ''' V5.3のAbbrをV5.1S Device用に変換します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV511s.Device.Address.CAbbrCollection
      ' Builds a fresh list that keeps source order and converts only the items that pass
      ' IsEnableSendMode; an empty source gives an empty list. Passing Nothing as dest makes
      ' ConvertItem create each target object.
      Dim newList As New DataObjectV511s.Device.Address.CAbbrCollection
      For Each data As DataObjectV53.Device.Address.CAbbr In sourceList
        ' 送信モードMTPまたはSFTPであればMoveされない
        If IsEnableSendMode(data) Then newList.Add(ConvertItem(data, Nothing))
      Next
      Return newList
    End Function

    ''' <summary>
    ''' V5.3のコレクションから移したい要素をV5.1Sのコレクションへ移行する
    ''' </summary>
    ''' <param name="sourceList">移動元コレクション</param>
    ''' <param name="destList">移動先コレクション</param>
    ''' <param name="intStartIndex">どの要素から上書きのために移していくか</param>
    ''' <returns>実際に移動した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DataObjectV511s.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
      ' Overwrites reusable slots of destList in place and returns how many were overwritten.
      ' Example: destList has 5 items, intStartIndex is 2, and items 2 and 4 are Appended or
      ' Deleted, so doubts becomes {2, 4}. If three source items qualify, the first two are
      ' converted into slots 2 and 4 and the third ends the loop, returning 2. If intStartIndex is
      ' at or past destList.Count, or no slot qualifies, nothing changes and 0 is returned.
      Dim i As Integer
      ' Holds the indices of reusable slots and stays Nothing until the first match, which is why
      ' the move loop only runs when j is above zero.
      Dim doubts() As Integer = Nothing
      ' j counts collected slots and k counts slots already overwritten; the Exit For check keeps
      ' k from exceeding j.
      Dim j As Integer = 0
      Dim k As Integer = 0
      ' New,Deletedの個数を調べる
      If (intStartIndex < destList.Count) Then
        For i = intStartIndex To destList.Count - 1 'V5.1SのDeviceでV4のアドレスを使っても、New,Deletedを使っておく。変換される側(ココだとUniry)はどうせNew,Deleted分は移されない
          Select Case destList(i).EditFlag
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
              ' Grows the array by one on each hit while keeping earlier entries, so doubts lists
              ' slot indices in ascending order.
              ReDim Preserve doubts(j)
              doubts(j) = i
              j += 1
          End Select
        Next

        If j > 0 Then
          ' 移動処理
          For Each data As DataObjectV53.Device.Address.CAbbr In sourceList
            ' Only source items marked Appended, Deleted or Modified are candidates; items in any
            ' other edit state are never moved.
            Select Case data.EditFlag
              Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                ' 送信モードがMTP,SFTPに切り替わった場合、必要な情報が無いので移行しない
                If (IsEnableSendMode(data)) Then
                  ' Qualifying source items overwrite the collected slots in order; once k reaches j,
                  ' the loop stops.
                  If k >= j Then Exit For
                  ' ConvertItem copies the source AbbrNo onto the target, so the slot's own number
                  ' is saved here and written back afterwards, keeping the destination's numbering
                  ' unchanged.
                  Dim strAbbrNo As String = destList(doubts(k)).AbbrNo
                  ' The existing destination object is filled in place, so any field ConvertItem
                  ' does not set keeps its previous value.
                  ConvertItem(data, destList(doubts(k)))
                  destList(doubts(k)).AbbrNo = strAbbrNo
                  k += 1
                End If
            End Select
          Next
        End If
      End If

      ' Callers get only the count of overwritten slots; qualifying source items left over once
      ' the slots run out are not reported.
      Return k
    End Function

    ''' <summary>
    ''' Returns False when the source's send mode is Ftp or None and True for any other mode;
    ''' CreateCollection and MoveCollection both use it to leave such entries out.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean
      Select Case source.WhatIsMySendMode()
        Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.Ftp, DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, DataObjectV53.Device.Common.CEnumDefine.SendModeType.None
          Return False
        Case Else
      End Select
      Return True
    End Function

    ''' <summary>
    ''' V5.3のAbbrから機能コンバート項目を移し変える
    ''' </summary>
    ''' <param name="source">V5.3のAbbrアドレス</param>
    ''' <param name="dest">機能コンバートを行った後のAbbrアドレス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV511s.Device.Address.CAbbr) As DataObjectV511s.Device.Address.CAbbr


      ' Copies the V5.3 address into a V5.1S address group by group and returns the target. The
      ' dest* locals are short-lived aliases for nested sub-objects of the target, and setting
      ' them to Nothing only clears the alias; the sub-objects stay attached to destItem. Apart
      ' from ReferLicence, no sub-object is created here, so SendConfiguration, AddressInfo,
      ' SmimeSetting, FaxConfiguration and the rest must already exist on the target.
      Dim destItem As DataObjectV511s.Device.Address.CAbbr
      Dim destSendConfiguration As DataObjectV511s.Device.Address.Parameter.CSendConfiguration
      Dim destNotificationMode As DataObjectV511s.Device.Address.Parameter.CNotificationMode
      Dim destEmailMode As DataObjectV511s.Device.Address.Parameter.CEmailMode
      Dim destEmailInfo As DataObjectV511s.Device.Address.Parameter.CEmailInfo
      Dim destAddressInfo As DataObjectV511s.Device.Address.Parameter.CAddressInfo
      Dim destFtpServerMode As DataObjectV511s.Device.Address.Parameter.CFtpServerMode
      Dim destSmbMode As DataObjectV511s.Device.Address.Parameter.CSmbMode
      Dim destBoxMode As DataObjectV511s.Device.Address.Parameter.CBoxMode
      Dim destFaxMode As DataObjectV511s.Device.Address.Parameter.CFaxMode
      Dim destIfaxMode As DataObjectV511s.Device.Address.Parameter.CIfaxMode
      Dim destSipFaxMode As DataObjectV511s.Device.Address.Parameter.CSipFaxMode
      Dim destIPAddressFaxMode As DataObjectV511s.Device.Address.Parameter.CIPAddressFaxMode
      Dim destWebDavMode As DataObjectV511s.Device.Address.Parameter.CWebDavMode
      Dim destFaxConfiguration As DataObjectV511s.Device.Address.Parameter.CFaxConfiguration
      Dim destFaxCommonMode As DataObjectV511s.Device.Address.Parameter.CFaxCommonMode
      Dim destCommLine As DataObjectV511s.Device.Address.Parameter.CCommLine
      Dim destInOutSide As DataObjectV511s.Device.Address.Parameter.CInOutSide
      Dim destFaxSendMode As DataObjectV511s.Device.Address.Parameter.CFaxSendMode
      Dim destTimer As DataObjectV511s.Device.Address.Parameter.CTimer
      Dim destTimeAccessValue As DataObjectV511s.Device.Address.Parameter.CTimeAccessValue
      Dim destIfaxCapability As DataObjectV511s.Device.Address.Parameter.CIfaxCapability
      Dim destCapability As DataObjectV511s.Device.Address.Parameter.CCapability
      Dim destResolutionCapability As DataObjectV511s.Device.Address.Parameter.CResolutionCapability
      Dim destPaperCapability As DataObjectV511s.Device.Address.Parameter.CPaperCapability
      Dim destCompression As DataObjectV511s.Device.Address.Parameter.CCompression

      ' dest is ByRef, so a caller passing a variable that holds Nothing gets the new object back
      ' in it; a caller passing an existing item has that item overwritten in place.
      If dest Is Nothing Then dest = New DataObjectV511s.Device.Address.CAbbr
      destItem = dest

      destItem.AbbrNo = source.AbbrNo
      destItem.Name = source.Name
      destItem.SearchKey = source.SearchKey
      destItem.IsWellUse = source.IsWellUse
      destItem.EnableCommunicationSetting = source.EnableCommunicationSetting
      ' ReferLicence is always replaced rather than copied: only the reference level comes from
      ' the source, while the mode is fixed to "Level" and the group number to "0".
      destItem.ReferLicence = New DataObjectV511s.Device.Address.Parameter.CReferLicence
      destItem.ReferLicence.UseReferLicence = "Level"
      destItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
      destItem.ReferLicence.ReferGroupNo = "0"

      '送信設定
      destSendConfiguration = destItem.SendConfiguration
      With destSendConfiguration
        '送信グループ
        .SendGroup = source.SendConfiguration.SendGroup

        '通知設定
        destNotificationMode = .NotificationMode
        With destNotificationMode
          '通知項目
          .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
          destEmailMode = .EmailMode

          'TO
          destEmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

          destEmailMode = Nothing
        End With
        destNotificationMode = Nothing

        'Email情報
        destEmailInfo = .EmailInfo

        '件名
        destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo

        '本文
        destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

        destEmailInfo = Nothing

        '宛先種別
        .TargetAddressType = source.SendConfiguration.TargetAddressType

        '宛先情報
        destAddressInfo = .AddressInfo
        ' Every per-protocol block is copied regardless of SendMode: e-mail, FTP, SMB, box, fax,
        ' internet fax, SIP fax, IP address fax and WebDAV. Settings for modes that are not
        ' selected therefore carry over too.
        With destAddressInfo
          '送信モード
          .SendMode = source.SendConfiguration.AddressInfo.SendMode

          '電子メール
          destEmailMode = .EmailMode

          'To。これは個数にかかわらず最後に残った情報に基づいて設定される
          destEmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

          destEmailMode = Nothing

          destFtpServerMode = .FtpServerMode

          'ユーザー
          destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User

          'パスワード
          destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password

          'フォルダー
          destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder

          'アドレス
          destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address

          'ポート番号
          destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo

          'Proxy
          destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy

          '匿名
          destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous

          'Passive
          destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive

          destFtpServerMode = Nothing

          'SMB(Windows)

          destSmbMode = .SmbMode
          destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
          destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User
          destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
          destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

          destSmbMode = Nothing

          'ボックス(HDD)
          destBoxMode = .BoxMode
          destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
          destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
          destBoxMode = Nothing

          'FAX
          destFaxMode = .FaxMode

          'FAX番号
          destFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

          destFaxMode = Nothing

          'InternetFax
          destIfaxMode = .IfaxMode

          'To件名
          destIfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

          destIfaxMode = Nothing

          'SIP-FAX
          destSipFaxMode = .SipFaxMode

          '電話番号
          destSipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

          destSipFaxMode = Nothing

          'IP-ADDRESS FAX

          destIPAddressFaxMode = .IPAddressFaxMode

          'ホスト
          destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host

          'ポート番号
          destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

          destIPAddressFaxMode = Nothing

          'WebDav
          destWebDavMode = .WebDavMode

          'アドレス
          destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
          'フォルダ
          destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
          'パスワード
          destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
          'ポート番号
          destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
          'プロキシー
          destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
          'ssl
          destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
          'ユーザー
          destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User

          destWebDavMode = Nothing

          ' These numbers inside AddressInfo come straight from the source and are separate from
          ' the outer AbbrNo that MoveCollection restores.
          .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
          .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

          'SMIME
          .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
          ' Each S/MIME field is assigned onto the target's existing SmimeSetting object instead
          ' of replacing that object.
          .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
          .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
          .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

          .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

        End With
        destAddressInfo = Nothing
      End With
      destSendConfiguration = Nothing

      'FAX 設定
      destFaxConfiguration = destItem.FaxConfiguration
      With destFaxConfiguration
        'ファックス
        .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

        '全てのモード共通
        destFaxCommonMode = .FaxCommonMode
        destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

        'ダイヤルイン
        destCommLine = destFaxCommonMode.CommLine
        destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
        destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

        destCommLine = Nothing

        '海外
        destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

        'ECM OFF
        destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

        'V.34モデムOFF
        destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

        'V.34モデムOFFの場合、ECM OFFを変更不可

        If destFaxCommonMode.IsV34ModemOFF = True OrElse destFaxCommonMode.IsEcmOFF = False Then
        Else
          ' Reached only when V.34 modem OFF is False and ECM OFF is True, so ECM OFF can stay on
          ' only together with V.34 modem OFF. Example: source V34ModemOFF False with EcmOFF True
          ' gives EcmOFF False, while V34ModemOFF True with EcmOFF True keeps both True.
          destFaxCommonMode.IsEcmOFF = False
        End If


        '交信方式
        destInOutSide = destFaxCommonMode.InOutSide
        destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
        destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

        destInOutSide = Nothing

        '原稿枚数
        destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

        '送信前確認
        destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

        destFaxCommonMode = Nothing

        'FAX送信
        destFaxSendMode = .FaxSendMode

        'クイックDES
        destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

        'パスワードDES
        destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

        'ポーリング送信
        destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

        'Fコード
        destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

        'ID送信
        destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend

        'タイマ
        destTimer = destFaxSendMode.Timer

        '有効
        destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

        '時刻
        destTimeAccessValue = destTimer.TimeAccessValue

        '時間
        destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour

        '分
        destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute

        destTimeAccessValue = Nothing

        destTimer = Nothing

        ' TxSUB and TxPWD are copied as they are, after the timer values have been filled in.
        destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
        destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

        destFaxSendMode = Nothing

        'インターネットＦＡＸ
        destIfaxCapability = .IfaxMode
        ' The internet-fax capability is filled in three parts. The resolution flags arrive as
        ' strings and pass through ChengeBoolean, so a blank becomes False. The paper-width and
        ' compression flags are assigned directly.
        destCapability = destIfaxCapability.Capability
        destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

        '解像度
        destResolutionCapability = destCapability.ResolutionCapability

        '200x100
        destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)

        '200x200
        destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)

        '300x300
        destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)

        '400x400
        destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)

        '600x600
        destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

        destResolutionCapability = Nothing

        '原稿サイズ
        destPaperCapability = destCapability.PaperCapability

        'インチ
        destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1

        'A4
        destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2

        'B4
        destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

        destPaperCapability = Nothing

        '圧縮方式
        destCompression = destCapability.Compression

        'MH
        destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh

        'MR
        destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr

        'MMR
        destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr

        'JBIG
        destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

        destCompression = Nothing
        destCapability = Nothing
        destIfaxCapability = Nothing

      End With
      destFaxConfiguration = Nothing

      '編集フラグ
      destItem.EditFlag = CCommon.GetEditFlag(source.EditFlag)

      destItem = Nothing

      ' Returns the same object that dest now refers to, so callers may use either the return
      ' value or their ByRef variable.
      Return dest

    End Function

    ''' <summary>
    ''' パラメータ内にブランクがある場合のチェック
    ''' </summary>
    ''' <param name="strParam">チェック対象パラメータ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

      ' In Visual Basic a string that is Nothing also equals String.Empty, so both a blank and a
      ' missing value give False.
      If strParam = String.Empty Then
        Return False
      Else
        ' Any other text goes through CBool: "True" or "False" in any letter case and numeric
        ' strings convert, for example "0" to False and "1" to True, while other text throws
        ' InvalidCastException.
        Return CBool(strParam)
      End If

    End Function

    ''' <summary>
    ''' V5.3のAbbrコレクションをV5.1S Device用コレクションに変換します
    ''' </summary>
    ''' <param name="sourceList">変換元アドレスコレクション</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV511s.Device.Address.CAbbrCollection
      ' Unlike CreateCollection, this overload converts every source item, including those with an
      ' Ftp or None send mode, and uses the reflection-based single-item Convert for each.
      Dim newList As New DataObjectV511s.Device.Address.CAbbrCollection
      For Each data As DataObjectV53.Device.Address.CAbbr In sourceList
        newList.Add(Convert(data))
      Next
      Return newList
    End Function

    ''' <summary>
    ''' V5.3のAbbrをV5.1S Device用に変換します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV511s.Device.Address.CAbbr
      Dim newItem As New DataObjectV511s.Device.Address.CAbbr
      ' SetDefault(True) runs before the copy, so any property that Transfer does not fill keeps
      ' its default value.
      newItem.SetDefault(True)
      Dim destItem As Object = newItem
      ' Transfer fills the target from source; the edit flag is assigned after it so that the
      ' value from GetEditFlag is the final one.
      Call CTransferByReflection.Transfer(source, destItem)
      newItem.EditFlag = CCommon.GetEditFlag(source.EditFlag)
      Return newItem
    End Function

  End Class

  ''' <summary>
  ''' Converts group addresses field by field, with none of the send-mode filtering applied to
  ''' abbreviated addresses.
  ''' </summary>
  Public Class CGroupAbbr

    ''' <summary>
    ''' V5.3のコレクションをV5.1Sのコレクションに変換します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV511s.Device.Address.CGroupAbbrCollection

      ' Every group is converted in source order; an empty source gives an empty list.
      Dim newList As New DataObjectV511s.Device.Address.CGroupAbbrCollection

      For Each source As DataObjectV53.Device.Address.CGroupAbbr In sourceList
        newList.Add(Convert(source))
      Next

      Return newList

    End Function

    ''' <summary>
    ''' V5.3のグループアドレスをV5.1Sのバージョンに変える
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV511s.Device.Address.CGroupAbbr

      Dim destItem As New DataObjectV511s.Device.Address.CGroupAbbr
      ' SetDefault(True) must leave ReferLicence non-null, because the ReferLicence fields below
      ' are assigned without creating that object.
      destItem.SetDefault(True)

      destItem.GroupAbbrNo = source.GroupAbbrNo
      destItem.Name = source.Name
      destItem.SendGroup = source.SendGroup

      '.List
      destItem.AbbrNoList = New DataObjectV511s.Device.Address.Parameter.CAbbrNoList
      ' The member list is rebuilt as a new CAbbrNoList, adding each abbreviated number in source
      ' order.
      For Each d As String In source.AbbrNoList
        destItem.AbbrNoList.Add(d)
      Next

      '.ModelType
      destItem.Model = source.Model

      '.ReferLicence
      destItem.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
      ' Unlike CAbbr.ConvertItem, all three ReferLicence fields come from the source here,
      ' including the mode and the group number.
      destItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
      destItem.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

      '編集フラグ
      destItem.EditFlag = CCommon.GetEditFlag(source.EditFlag)

      Return destItem

    End Function

  End Class

  ''' <summary>
  ''' Converts program keys with the same default-then-reflection pattern as the single-item
  ''' CAbbr.Convert.
  ''' </summary>
  Public Class CProgramKey

    ''' <summary>
    ''' V5.3のコレクションをV5.1Sのコレクションに変換します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV511s.Device.Address.CProgramKeyCollection

      Dim newList As New DataObjectV511s.Device.Address.CProgramKeyCollection

      For Each source As DataObjectV53.Device.Address.CProgramKey In sourceList
        newList.Add(Convert(source))
      Next

      Return newList

    End Function

    ''' <summary>
    ''' V5.3のプログラムキーをV5.1Sのバージョンに変える
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV511s.Device.Address.CProgramKey

      Dim destItem As New DataObjectV511s.Device.Address.CProgramKey
      destItem.SetDefault(True)

      Dim dest As Object = destItem
      ' dest and destItem refer to the same object, so the edit flag set next lands on the item
      ' that Transfer just filled.
      Call CTransferByReflection.Transfer(source, dest)

      '編集フラグ
      destItem.EditFlag = CCommon.GetEditFlag(source.EditFlag)


      Return destItem

    End Function

  End Class

End Namespace

Namespace V53tov511s.Admin

  ''' <summary>
  ''' Converts IP filtering settings by copying the admission and rejection address-range lists
  ''' entry by entry through ConvertList.
  ''' </summary>
  Public Class CIPFiltering

    ''' <summary>
    ''' IPAddressに関する機能コンバートを行います
    ''' </summary>
    ''' <param name="source">変換元情報</param>
    ''' <param name="dest">変換後情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering) As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering

      Dim intCount As Integer = 0

      ' dest is ByRef, so a caller holding Nothing gets the new object back in its variable.
      If dest Is Nothing Then dest = New DataObjectV511s.Device.AdminSetting.Network.CIPFiltering

      With dest

        With .Admission
          .IsEnable = source.Admission.IsEnable

          ' Ranges are appended to the target's existing AddressRangeList without clearing it, so
          ' entries already in a passed-in dest stay and the converted ranges follow them; an
          ' empty source list adds nothing.
          For intCount = 0 To source.Admission.AddressRangeList.Count - 1

            .AddressRangeList.Add( _
              CIPFiltering.ConvertList( _
              source.Admission.AddressRangeList(intCount)))

          Next

        End With

        ' Rejection is handled the same way as Admission, with its own enable flag and its own
        ' list.
        With .Rejection
          .IsEnable = source.Rejection.IsEnable

          For intCount = 0 To source.Rejection.AddressRangeList.Count - 1

            .AddressRangeList.Add( _
              CIPFiltering.ConvertList( _
              source.Rejection.AddressRangeList(intCount)))

          Next

        End With


      End With

      Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

      ' Index is copied rather than renumbered, so converted ranges keep the source numbering even
      ' when they are appended after existing entries.
      Dim destItem As New DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

      With destItem
        .Index = sourceList.Index
        .StartAddress = sourceList.StartAddress
        .EndAddress = sourceList.EndAddress
      End With

      Return destItem

    End Function

  End Class

End Namespace
