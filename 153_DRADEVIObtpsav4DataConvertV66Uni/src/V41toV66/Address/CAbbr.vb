' Converts address book entries from the V41 data objects to the V66 data objects in two ways.
' CreateCollection and MoveCollection skip entries whose send mode is NotRegistered and copy the
' fields one by one through ConvertItem. Convert instead starts each entry from V66 defaults and
' leaves the field copy to CTransferByReflection.Transfer. MoveCollection adds no entries: it
' overwrites V66 rows that already exist and are marked Modified or Appended, in order, with
' eligible V41 entries. Every path ends by mapping the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V41toV66.Common

Namespace V41toV66.Address
    ''' <summary>
    ''' アドレス帳データ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' データセットからデータセットへのコンバート処理
        ''' </summary>
        ''' <param name="sourceList">変換元データセットリスト</param>
        ''' <returns>変換後データセットリスト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            ' Entries rejected by IsEnableSendMode are dropped, so the result can be shorter than
            ' sourceList and positions do not line up one to one; an empty source gives an empty
            ' collection.
            Dim destList As New DataObjectV66.Device.Address.CAbbrCollection()
            For Each source As DataObjectV41.Device.Address.CAbbr In sourceList

                ' 有効な送信モードの場合（非対応のFTP込みアドレス、組織が含まれた場合とかを排除）
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem create a fresh V66 entry; SetDefault is
                    ' not called on this path, unlike in Convert, so beyond what the new object
                    ' starts with only the fields ConvertItem copies are set.
                    destList.Add(ConvertItem(source, Nothing))
                End If

            Next
            Return destList
        End Function

        ''' <summary>
        ''' Move Collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection, ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' 変数定義
            Dim i As Integer
            ' Overwrites, in order, the destList rows at or after intStartIndex that are flagged
            ' Modified or Appended with converted V41 entries, then returns how many rows were
            ' overwritten. Example: destList has 5 rows, intStartIndex is 2, and rows 2 and 4 are
            ' Modified. With three eligible sources, the first two fill rows 2 and 4, the third
            ' hits the limit, and 2 is returned.
            Dim j As Integer
            ' Grown one slot at a time with ReDim Preserve, so it stays Nothing when no target row
            ' is found; it holds target row indices in ascending order, and j counts the filled
            ' slots.
            Dim intEditFlag() As Integer = Nothing
            j = 0  ' コピー対象のインデックス
            ' Counts the overwritten rows and is the next slot to use in intEditFlag; it is also
            ' the return value, staying 0 when intStartIndex is past the end or no target row
            ' exists.
            Dim intMoveIndex As Integer = 0 ' 区分Aが無い場合の返り値設定用

            Dim source As DataObjectV41.Device.Address.CAbbr
            With destList
                ' 現在のデータリストから、指定行以降の処理
                If intStartIndex <= .Count - 1 Then
                    ' 指定行以降で、変更/追加されている行番号を取得
                    For i = intStartIndex To .Count - 1
                        ' Only Modified and Appended fall through the empty Case branches to the
                        ' index capture below; any other flag skips the row.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intEditFlag(j)
                        intEditFlag(j) = i
                        j = j + 1
                    Next

                    ' With no target row there is nothing to overwrite, so sourceList is not
                    ' walked at all.
                    If j > 0 Then
                        ' 行削除直後なので全てEditFlag=none 
                        ' データコピー
                        For Each source In sourceList
                            ' ●コピー処理開始
                            Select Case source.EditFlag
                                ' Only V41 entries flagged Registered or Deleted are candidates;
                                ' entries with any other flag are passed over without using up a
                                ' target row.
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' 有効な送信モードの場合（非対応のFTP込みアドレス、組織が含まれた場合とかを排除）
                                    If IsEnableSendMode(source) Then
                                        ' Stops once every target row has been filled, so extra
                                        ' eligible sources are ignored; if there are fewer
                                        ' eligible sources, the later target rows keep their
                                        ' current contents.
                                        If intMoveIndex >= j Then Exit For
                                        ' The row is not Nothing, so ConvertItem writes into that
                                        ' existing row instead of making a new one, and any field
                                        ' it does not copy keeps the row's earlier value.
                                        ConvertItem(source, .Item(intEditFlag(intMoveIndex)))
                                        intMoveIndex = intMoveIndex + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            Return intMoveIndex

        End Function

#Region " IsEnableSendMode "

        ''' <summary>
        ''' 有効な送信モードかを判定する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Overloads Shared Function IsEnableSendMode(ByVal source As DataObjectV41.Device.Address.CAbbr) As Boolean

            ' 有効な送信モードの場合
            Select Case source.WhatIsMySendMode
                ' An entry is rejected only when WhatIsMySendMode is NotRegistered; every other
                ' send mode counts as enabled.
                Case DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select

        End Function

#End Region

        ' DataObjectV41.CAbbr => DataObjectV66.CAbbrのコンバート処理
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV41.Device.Address.CAbbr, ByRef dest As DataObjectV66.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
            ' An existing dest is reused and only the fields below are assigned. With Nothing a
            ' new entry is created, and because dest is ByRef, a caller that passes a variable
            ' also gets the new object back in it.
            If (dest Is Nothing) Then dest = New DataObjectV66.Device.Address.CAbbr()
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' 参照ライセンス
                .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
                ' ReferLicence is always replaced, not copied: UseReferLicence is forced to
                ' "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the
                ' source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The nested With blocks write into sub-objects that dest already holds and create
                ' none of them, so SendConfiguration and its children must be non-Nothing on dest
                ' or these assignments throw.
                With .SendConfiguration
                    ' SendGroup
                    .SendGroup = source.SendConfiguration.SendGroup
                    ' NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With

                    End With
                    ' EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    ' AddressInfo
                    With .AddressInfo
                        ' The selected send mode is copied together with the settings of every
                        ' mode below (email, FTP, SMB, box, fax, internet fax, SIP fax, IP address
                        ' fax, WebDAV), whichever mode is selected.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        ' EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        ' FtpServerMode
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
                        ' SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        ' BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        ' FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        ' IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        ' SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        ' IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        ' WebDavMode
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

                        ' SMIME用の追加情報
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' ◆FaxConfiguration
                With .FaxConfiguration
                    'NetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' Same pattern as SendConfiguration: the fax sub-objects on dest are filled in
                    ' place, never created here.
                    With .FaxCommonMode
                        ' FaxCapability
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


                    ' 旧インターネットファックス送信
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The V41 resolution flags are strings, so each one goes through
                                ' ChengeBoolean before it lands in the Boolean V66 fields.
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
                ' EditFlag
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ' When the caller passed a dest, the same object comes back, so MoveCollection can
            ' ignore the return value.
            Return dest

        End Function

        ''' <summary>
        ''' bool変換 ""→Falseに変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In VB a comparison with "" is also true for Nothing, so a missing value gives False
            ' as well as an empty one.
            If strParam = "" Then
                Return False
            Else
                ' CType accepts "True" or "False" in any letter case and numeric text, where
                ' nonzero means True; any other text throws InvalidCastException, and ConvertItem
                ' does not catch it.
                Return CType(strParam, Boolean)
            End If

        End Function

        ' DataObjectV41.CAbbrCollection => DataObjectV66.CAbbrCollectionのコンバート処理
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every entry is converted, even those whose send mode is
            ' NotRegistered, so the result holds one entry per source in the same order.
            Dim destList As New DataObjectV66.Device.Address.CAbbrCollection()
            For Each source As DataObjectV41.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ' DataObjectV41.CAbbr => DataObjectV66.CAbbrのコンバート処理
        Public Overloads Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
            ' Order matters: defaults come first and Transfer runs after, so copied values
            ' override the defaults, and EditFlag is assigned last, so the mapped flag replaces
            ' whatever Transfer left there.
            Dim dest As New DataObjectV66.Device.Address.CAbbr()

            ' デフォルトデータセットの取得
            dest.SetDefault(True)

            ' AbbrMainMode,GroupMainMode,EnableCommunicationSetting
            ' トランスファークラスにて設定
            Dim destObject As Object = dest
            CTransferByReflection.Transfer(source, destObject)

            ' EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function
    End Class
End Namespace
