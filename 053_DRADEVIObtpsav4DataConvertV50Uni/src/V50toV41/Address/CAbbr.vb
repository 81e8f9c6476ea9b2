' Converts V50 abbreviated address entries into V41 ones, either by explicit field-by-field
' mapping or through reflection. CreateCollection builds a fresh V41 list from the V50 entries
' whose send mode passes IsEnableSendMode. MoveCollection writes such entries into existing V41
' slots flagged Modified or Deleted, from a start index onward. Both rely on ConvertItem, which
' fills a given V41 object or a new one and returns it. Convert and its list overload instead
' start from V41 defaults, hand the object to CTransferByReflection.Transfer, and convert every
' entry without the send mode filter.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports V50Common = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV41.Common


Namespace V50toV41.Address
	Public Class CAbbr

		''' <summary>
		''' Builds a new V41 collection in source order and skips entries that IsEnableSendMode
		''' rejects. Passing Nothing makes ConvertItem allocate each destination object, and an
		''' empty source yields an empty collection.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV41.Device.Address.CAbbrCollection
			Dim destList As New DataObjectV41.Device.Address.CAbbrCollection
            For Each source As DataObjectV50.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
			Return destList
		End Function

		''' <summary>
		'''CollectionからListへのコピー
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection, ByRef destList As DataObjectV41.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Dim i, j As Integer
			' Holds the destList positions of the slots that may be overwritten, grown one element
			' at a time; it stays Nothing when no slot qualifies.
			Dim aryIndex() As Integer = Nothing
			Dim intCount As Integer = 0
			' Counts the source entries written so far; it is both the return value and the cursor
			' into aryIndex.
			Dim intCopyed As Integer = 0
			' Copying happens only when intStartIndex is at or below the last index of destList.
			' Otherwise, including for an empty destList, nothing is written and 0 is returned.
			If intStartIndex <= destList.Count - 1 Then
				' Collects, in ascending order, each destList position from intStartIndex onward
				' whose edit flag is Modified or Deleted. Example: start 2 with flags Registered,
				' Deleted, Modified at positions 2 to 4 gives aryIndex {3, 4} and intCount 2.
				For i = intStartIndex To destList.Count - 1
					Select Case destList(i).EditFlag
						Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
							ReDim Preserve aryIndex(intCount)
							aryIndex(intCount) = i
							intCount += 1
					End Select
				Next i

				 ' Source entries are walked only when at least one reusable slot exists;
				 ' otherwise 0 is returned.
				 If intCount > 0 Then
					 ' Entries are matched to slots in order: the first qualifying entry fills
					 ' aryIndex(0), the next fills aryIndex(1), and so on. Extra source entries
					 ' are ignored, and slots left over keep their old content.
					 For Each sourceObject As DataObjectV50.Device.Address.CAbbr In sourceList
						 Select Case sourceObject.EditFlag
							 ' Only entries flagged Registered or Appended are candidates, and
							 ' they must also pass the send mode check.
							 Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
									DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
									DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
								 If IsEnableSendMode(sourceObject) Then
									 ' The slot's AbbrNo is saved because ConvertItem overwrites
									 ' it with the source value. Restoring it afterwards keeps the
									 ' slot's own number, while the rest of its content and its
									 ' edit flag come from the source.
									 Dim strAbbrNo As String = destList(aryIndex(intCopyed)).AbbrNo
									 ConvertItem(sourceObject, destList(aryIndex(intCopyed)))
									 destList(aryIndex(intCopyed)).AbbrNo = strAbbrNo
									 intCopyed += 1
									 ' Stops once every collected slot is filled. Example: with
									 ' intCount 2, the loop exits right after the second copy and
									 ' the method returns 2.
									 If intCopyed >= intCount Then Exit For
								 End If
						 End Select
					 Next
				 End If
			End If


			' The result lies between 0 and the number of reusable slots found.
			Return intCopyed
		End Function

		''' <summary>
		''' 送信モードが変換対象かどうかの判定
		''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV50.Device.Address.CAbbr) As Boolean
            ' Entries in Email or None send mode are excluded from conversion, and every other
            ' mode returns True.
            Select Case source.WhatIsMySendMode()
                Case (CEnumDefine.SendModeType.Email), (CEnumDefine.SendModeType.None), (CEnumDefine.SendModeType.None)
                    Return False

                Case Else
                    Return True
            End Select
        End Function

		''' <summary>
		''' 単一アドレス情報の単品変換
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.Address.CAbbr, ByRef dest As DataObjectV41.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr
            '項目差異なしのはず
            If dest Is Nothing Then
                ' Because dest is ByRef, the caller's variable also refers to this new object,
                ' which is the same object returned at the end.
                dest = New DataObjectV41.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                'リファラー
                .ReferLicence = New CReferLicence

                ' The referrer licence is rebuilt rather than copied. Usage is fixed to "Level",
                ' only the level comes from the source, and the group number is forced to "0", so
                ' any source group setting is dropped.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '送信設定
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    '通知モード
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        'Emailモード
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    'Emailオプション設定
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    'ターゲットアドレスタイプ
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    'アドレス単体情報
                    With .AddressInfo
                        ' Every per-mode block below is copied whatever SendMode holds, so the
                        ' destination keeps the settings of modes other than the selected one.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'Emailモード(単体)
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'FTPサーバモード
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

                        'SMBモード
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'Boxモード
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'ネットワークFaxモード
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'IFaxモード
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SipFaxモード
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'IPアドレスFaxモード
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'WebDavモード
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
							.User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        'ABBR管理
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'S/MIME
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With

                'Fax設定
                With .FaxConfiguration
                    ' Fax settings are written into sub-objects that dest must already hold, since
                    ' ReferLicence is the only sub-object this method creates.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'Fax共通モード
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '通信回線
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

                    'fax送信モード
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        'タイマー
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            'タイマー時間設定（時間だけの入り組み）
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        'TxSUBとPWD
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    'Ifaxモード
                    With .IfaxMode

                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            '解像度
                            With .ResolutionCapability
                                ' V50 stores each resolution flag as a string while V41 uses
                                ' Boolean, so ChengeBoolean converts them, and an empty string
                                ' becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            'ペーパーサイズ
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            'カラー・圧縮
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With
                '編集フラグ
                .EditFlag = V50Common.CCommon.GetEditFlag(source.EditFlag)
            End With
			Return dest
		End Function
		''' <summary>
		''' Returns False for an empty string, and for Nothing too, since VB compares Nothing equal
		''' to "". Other text goes through VB's String-to-Boolean conversion, which accepts "True"
		''' or "False" and numeric strings (nonzero is True), and throws InvalidCastException for
		''' anything else.
		''' </summary>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			If strParam = "" Then
				Return False
			Else
				Return CType(strParam, Boolean)
			End If
		End Function
		''' <summary>
		''' Converts every entry through the reflection-based overload and keeps the order, with no
		''' send mode filter and no slot reuse.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV41.Device.Address.CAbbrCollection
			Dim destList As New DataObjectV41.Device.Address.CAbbrCollection
			For Each source As DataObjectV50.Device.Address.CAbbr In sourceList
				destList.Add(Convert(source))
			Next
			Return destList
		End Function
		''' <summary>
		''' Defaults are applied first, so anything Transfer leaves untouched keeps its V41 default.
		''' The object is passed to Transfer typed as Object. The edit flag is then set through
		''' GetEditFlag, so it never comes straight from Transfer.
		''' </summary>
		Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr
			Dim dest As New DataObjectV41.Device.Address.CAbbr
			dest.SetDefault(True)
			Dim destObj As Object = dest
			CTransferByReflection.Transfer(source, destObj)
			'編集フラグ移送
			dest.EditFlag = V50Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function
	End Class
End Namespace
