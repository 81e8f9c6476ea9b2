' Converts address-book, program-key, box, scan and S/MIME data between SDK structures and the
' application's data objects, in both directions. The "FromSdk" list methods index each SDK record
' by its slot number in a Hashtable. They then emit one entry per slot from 1 to maxValue and fill
' gaps with NotRegistered placeholders. The "ToSdk" methods copy a data object into an SDK
' structure and then replace zero values with fixed defaults. A shared size-code table, filled
' once by the static constructor, serves both directions of program-key conversion, and most field
' copying is delegated to CFromSdkConverter and CToSdkConverter.
Imports System.Reflection
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct

Namespace Converter
	Public Class CAddressConverter

        ''' <summary>
        ''' Keys are SDK-side size-code names and values are the same codes without the "Item"
        ''' prefix. Only these ten codes are rewritten; any other code passes through both SizeCode
        ''' functions unchanged.
        ''' </summary>
        Private Shared sizeCodeHash As Hashtable

        ''' <summary>
        ''' Runs once before any shared member is used, so the table is ready for both SizeCode
        ''' functions. Hashtable.Add throws on a repeated key, so each key may appear only once.
        ''' </summary>
        Shared Sub New()
            sizeCodeHash = New Hashtable
            sizeCodeHash.Add("Item11x15", "11x15")
            sizeCodeHash.Add("Item11x14", "11x14")
            sizeCodeHash.Add("Item8K_3", "8K_3")
            sizeCodeHash.Add("Item16K_3", "16K_3")
            sizeCodeHash.Add("Item9x13", "9x13")
            sizeCodeHash.Add("Item10x15", "10x15")
            sizeCodeHash.Add("Item13x18", "13x18")
            sizeCodeHash.Add("Item9_11", "9_11")
            sizeCodeHash.Add("Item324_460mm", "324_460mm")
            sizeCodeHash.Add("Item12_18inch", "12_18inch")
        End Sub


#Region "SdkデータDataObjectデータ変換（全体リスト変換）"

		''' <summary>
		''' Builds the full abbreviation slot list. Slots read from the device are marked Registered and
		''' empty slots NotRegistered.
		''' </summary>
		Public Shared Sub SetToAbbrListFromSdk(ByVal source As ArrayList, ByRef dest As DataObjectV31.Device.Address.CAbbrCollection, ByVal maxValue As Integer)

			' Because dest is ByRef, a caller passing Nothing receives the new collection.
			If dest Is Nothing Then
				dest = New DataObjectV31.Device.Address.CAbbrCollection
			End If

			' Maps the slot number to its converted entry. Assigning through Item rather than Add
			' means a repeated slot number keeps the last record instead of throwing.
			Dim location As New Hashtable
			For i As Integer = 0 To source.Count - 1
				Dim sourceData As cAbbr = CType(source(i), cAbbr)

				Dim dataObject As New DataObjectV31.Device.Address.CAbbr
				dataObject = CFromSdkConverter.CopyToDataObject(sourceData, dataObject)
				dataObject.EditFlag = CEnumDefine.EEditFlag.Registered

				' AbbrNo is text on the data object, so it is converted to Int32 to match the
				' Integer loop counter used by ContainsKey below. A non-numeric number throws
				' here.
				location.Item(Convert.ToInt32(dataObject.AbbrNo)) = dataObject
			Next i

			' Any previous contents are discarded; the collection is rebuilt from scratch.
			dest.Clear()

			' For example, maxValue 3 with records for slots 1 and 3 yields [1 Registered, 2
			' NotRegistered placeholder, 3 Registered]. Records numbered 0 or above maxValue are
			' dropped, and maxValue 0 or less gives an empty list.
			For i As Integer = 1 To maxValue
				If location.ContainsKey(i) Then
					dest.Add(CType(location.Item(i), DataObjectV31.Device.Address.CAbbr))
				Else
					Dim dataObject As New DataObjectV31.Device.Address.CAbbr
					dataObject.AbbrNo = i.ToString
					dataObject.EditFlag = CEnumDefine.EEditFlag.NotRegistered
					dest.Add(dataObject)
				End If
			Next i

		End Sub

		''' <summary>
		''' Uses the same slot-filling scheme as the abbreviation list, but copies fields by hand.
		''' The model enum becomes the text "Color" or "Monochrome", which UpdateToGroupAbbrToSdk
		''' maps back.
		''' </summary>
		Public Shared Sub SetToGroupListFromSdk(ByVal source As ArrayList, ByRef dest As DataObjectV31.Device.Address.CGroupAbbrCollection, ByVal maxValue As Integer)

			If dest Is Nothing Then
				dest = New DataObjectV31.Device.Address.CGroupAbbrCollection
			End If

			Dim location As New Hashtable
			For i As Integer = 0 To source.Count - 1
				Dim sourceData As cGroupAbbr = CType(source(i), cGroupAbbr)

				Dim dataObject As New DataObjectV31.Device.Address.CGroupAbbr
				dataObject.GroupAbbrNo = sourceData.GroupAbbrNo.ToString
				dataObject.Name = sourceData.Name
				dataObject.SendGroup = sourceData.SendGroup.ToString
				dataObject.EditFlag = CEnumDefine.EEditFlag.Registered

				'2008.11.25 add ------------------- Start
				dataObject.ReferLicence = CFromSdkConverter.CopyToDataObject(sourceData.ReferLicence, dataObject.ReferLicence)
				'2008.11.25 add ------------------- End

				If sourceData.Model = eModelType.CLR Then
					' Only CLR becomes "Color"; every other model value becomes "Monochrome".
					dataObject.Model = "Color"
				Else
					dataObject.Model = "Monochrome"
				End If

				' Each member abbreviation number is stored as text. The loop bound is the array
				' length, not the ArraySize field.
				For n As Integer = 0 To sourceData.AbbrNoList.AbbrNo.Length - 1
					dataObject.AbbrNoList.Add(sourceData.AbbrNoList.AbbrNo(n).ToString)
				Next n

				' As with abbreviations, a repeated group number keeps the last record.
				location.Item(Convert.ToInt32(dataObject.GroupAbbrNo)) = dataObject
			Next i

			dest.Clear()

			'範囲分空データも追加してかえす
			For i As Integer = 1 To maxValue
				If location.ContainsKey(i) Then
					dest.Add(CType(location.Item(i), DataObjectV31.Device.Address.CGroupAbbr))
				Else
					Dim dataObject As New DataObjectV31.Device.Address.CGroupAbbr
					dataObject.EditFlag = CEnumDefine.EEditFlag.NotRegistered
					dataObject.GroupAbbrNo = i.ToString
					dest.Add(dataObject)
				End If
			Next i

		End Sub

		''' <summary>
		''' Follows the abbreviation pattern, and additionally turns the SDK size-code name into the
		''' data-object form through SizeCodeSdkToPSDA.
		''' </summary>
		Public Shared Sub SetToProgramListFromSdk(ByVal source As ArrayList, ByRef dest As DataObjectV31.Device.Address.CProgramKeyCollection, ByVal maxValue As Integer)

			If dest Is Nothing Then
				dest = New DataObjectV31.Device.Address.CProgramKeyCollection
			End If

			Dim location As New Hashtable
			For i As Integer = 0 To source.Count - 1
				Dim sourceData As cProgramKey = CType(source(i), cProgramKey)

				Dim dataObject As New DataObjectV31.Device.Address.CProgramKey
				dataObject = CFromSdkConverter.CopyToDataObject(sourceData, dataObject)
				' The size code set by the generic copy is overwritten just below, e.g.
				' "Item11x15" becomes "11x15".
				dataObject.EditFlag = CEnumDefine.EEditFlag.Registered

				'サイズコードの書き換え
				dataObject.ScanConfiguration.OriginalSize.SizeCode = SizeCodeSdkToPSDA(sourceData.ScanConfiguration.OriginalSize.SizeCode.ToString)

				location.Item(Convert.ToInt32(dataObject.KeyNo)) = dataObject
			Next i

			dest.Clear()

			'範囲分空データも追加してかえす
			For i As Integer = 1 To maxValue
				If location.ContainsKey(i) Then
					dest.Add(CType(location.Item(i), DataObjectV31.Device.Address.CProgramKey))
				Else
					Dim dataObject As New DataObjectV31.Device.Address.CProgramKey
					' A placeholder carries only its key number and the NotRegistered flag.
					dataObject.KeyNo = i.ToString
					'2008.11.25 Mod ------------------- Start
					dataObject.EditFlag = CEnumDefine.EEditFlag.NotRegistered
					'2008.11.25 Mod ------------------- End
					dest.Add(dataObject)
				End If
			Next i

		End Sub

		''' <summary>
		''' Fills only the common, scan and send sections of an existing program key; its other
		''' sections are left untouched. dest must not be Nothing, since its members are read and
		''' passed to the copier.
		''' </summary>
		<CLSCompliant(False)> _
		Public Shared Sub SetToDefaultScanJobSettingFromSdk(ByRef source As cScanJobInf, ByRef dest As DataObjectV31.Device.Address.CProgramKey)

            dest.JobCommonConfiguration = CFromSdkConverter.CopyToDataObject(source.JobCommonConfiguration, dest.JobCommonConfiguration)
            dest.ScanConfiguration = CFromSdkConverter.CopyToDataObject(source.ScanConfiguration, dest.ScanConfiguration)
            dest.SendConfiguration = CFromSdkConverter.CopyToDataObject(source.SendConfiguration, dest.SendConfiguration)

		End Sub

		''' <summary>
		''' Same as the scan variant, with the fax section copied as well.
		''' </summary>
		<CLSCompliant(False)> _
		Public Shared Sub SetToDefaultFaxJobSettingFromSdk(ByRef source As cFaxJobInf, ByRef dest As DataObjectV31.Device.Address.CProgramKey)

            dest.JobCommonConfiguration = CFromSdkConverter.CopyToDataObject(source.JobCommonConfiguration, dest.JobCommonConfiguration)
            dest.ScanConfiguration = CFromSdkConverter.CopyToDataObject(source.ScanConfiguration, dest.ScanConfiguration)
            dest.SendConfiguration = CFromSdkConverter.CopyToDataObject(source.SendConfiguration, dest.SendConfiguration)
            dest.FaxConfiguration = CFromSdkConverter.CopyToDataObject(source.FaxConfiguration, dest.FaxConfiguration)

		End Sub

		<CLSCompliant(False)> _
		Public Shared Sub SetToDefaultSendSettingFromSdk(ByRef source As cSendJobInf, ByRef dest As DataObjectV31.Device.Address.Parameter.CSendJobInf)

            ' The copier's result replaces the caller's reference.
            dest = CFromSdkConverter.CopyToDataObject(source, dest)

		End Sub

		<CLSCompliant(False)> _
		Public Shared Sub SetToScanSettingFromSdk(ByVal source As cScanPermanentInf, ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.CScan)

            ' After the copy, each list entry's flag is derived from its content so the lists read
            ' like the slot lists.
            dest = CFromSdkConverter.CopyToDataObject(source, dest)
			' A subject with an entry becomes Registered. An empty one becomes NotRegistered, like
			' an unused address slot.
			For i As Integer = 0 To dest.SubjectSettingList.Count - 1
				If dest.SubjectSettingList(i).IsEntry Then
					dest.SubjectSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
				Else
					dest.SubjectSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
				End If
			Next

			For i As Integer = 0 To dest.ContentSettingList.Count - 1
				If dest.ContentSettingList(i).IsEntry Then
					dest.ContentSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
				Else
					dest.ContentSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
				End If
			Next

			' A prefix counts as registered only when its text is non-empty; Nothing and "" are
			' both NotRegistered. Suffixes below follow the same rule.
			For i As Integer = 0 To dest.PrefixSettingList.Count - 1
				If dest.PrefixSettingList(i).Prefix Is Nothing OrElse _
					"".Equals(dest.PrefixSettingList(i).Prefix) Then
					dest.PrefixSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
				Else
					dest.PrefixSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
				End If
			Next

			For i As Integer = 0 To dest.SuffixSettingList.Count - 1
				If dest.SuffixSettingList(i).Suffix Is Nothing OrElse _
					"".Equals(dest.SuffixSettingList(i).Suffix) Then
					dest.SuffixSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
				Else
					dest.SuffixSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
				End If
			Next

		End Sub

		<CLSCompliant(False)> _
		Public Shared Sub SetToAbbrConfigurationFromSdk(ByVal source As cAbbrConfiguration, ByRef dest As DataObjectV31.Device.CAddress)

			' Limits are stored as strings on the data object.
			dest.AbbrConfiguration.MaxValue = source.Abbr.MaxValue.ToString
			dest.AbbrConfiguration.Support = source.Abbr.Support.ToString
			dest.AbbrConfiguration.UserEdit = source.Abbr.UserEdit.ToString

			dest.GroupAbbrConfiguration.MaxValue = source.GroupAbbr.MaxValue.ToString
			dest.GroupAbbrConfiguration.Support = source.GroupAbbr.Support.ToString
			dest.GroupAbbrConfiguration.UserEdit = source.GroupAbbr.UserEdit.ToString

		End Sub

		<CLSCompliant(False)> _
		Public Shared Sub SetToCopyConfigurationFromSdk(ByVal source As cCopyConfiguration, ByRef dest As DataObjectV31.Device.Address.CCopyConfiguration)

			' Convert.ToString stores both values as text.
			dest.MaxValue = Convert.ToString(source.MaxValue)
			dest.Support = Convert.ToString(source.Support)

		End Sub

		<CLSCompliant(False)> _
		Public Shared Sub SetToProgramKeyConfigurationFromSdk(ByVal source As cProgramKeyConfiguration, ByRef dest As DataObjectV31.Device.CAddress)

			dest.ProgramKeyConfiguration.MaxValue = source.ProgramKey.MaxValue.ToString
			dest.ProgramKeyConfiguration.Support = source.ProgramKey.Support.ToString
			dest.ProgramKeyConfiguration.UserEdit = source.ProgramKey.UserEdit.ToString

		End Sub

		<CLSCompliant(False)> _
		Public Shared Sub SetToUserBoxListFromSdk(ByVal source As ArrayList, ByRef dest As DataObjectV31.Device.Box.CUserBoxList)

			If dest Is Nothing Then
				dest = New DataObjectV31.Device.Box.CUserBoxList
			End If

			Dim location As New Hashtable
			' Unlike the slot lists, no placeholders are added: dest holds exactly source.Count
			' boxes in source order.
			dest.Clear()

			For i As Integer = 0 To source.Count - 1
				Dim sourceData As cUserBoxInf = CType(source.Item(i), cUserBoxInf)

                Dim dataObject As New DataObjectV31.Device.Box.CBoxInfo
                dataObject = CFromSdkConverter.CopyToDataObject(sourceData, dataObject)
				dest.Add(dataObject)
			Next i

		End Sub

#End Region

#Region "DataObjectデータSDKデータ変換（単一項目設定変換）"

		<CLSCompliant(False)> _
		Public Shared Sub UpdateToAbbrToSdk(ByVal source As DataObjectV31.Device.Address.CAbbr, ByRef dest As cAbbr)

            ' After the generic copy, the send target is forced to Abbr and its address points at
            ' this entry's own number.
            dest = CToSdkConverter.CopyToSdkData(source, dest)
			dest.SendConfiguration.TargetAddressType = eTargetAddressType.Abbr
			dest.SendConfiguration.AddressInfo.AbbrNo = dest.AbbrNo
			' A port left at 0 is sent as 1; any nonzero port is kept.
			If dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = 0 Then
				dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = 1
			End If
			'2009.02.03 add	---------------- START
			If dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = 0 Then
				dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = 1
			End If
			'2009.02.03 add	---------------- E N D

			If (dest.SendConfiguration.AddressInfo.BoxMode.BoxID > 0) Then
				' When a box ID is set, the box name is cleared, so the box is identified by ID
				' alone.
				dest.SendConfiguration.AddressInfo.BoxMode.Name = ""
			End If
		End Sub

		<CLSCompliant(False)> _
		Public Shared Sub UpdateToGroupAbbrToSdk(ByVal source As DataObjectV31.Device.Address.CGroupAbbr, ByRef dest As cGroupAbbr)

			'ID-00059 name=開始処理中でアボートする
			'2008.05.08 modi ------------------- Start
			dest.GroupAbbrNo = Convert.ToInt16(source.GroupAbbrNo)
			'2008.05.08 modi ------------------- End
			dest.Name = source.Name
			' The group number converted above throws if it is not numeric or outside Int16 range.
			' The send group is fixed to Group whatever the data object holds.
			dest.SendGroup = eAbbrSendGroup.Group

			' Only an exact, case-sensitive "Color" maps to CLR; anything else becomes BW. Model
			' must not be Nothing, since Equals is called on it.
			If source.Model.Equals("Color") Then
				dest.Model = eModelType.CLR
			Else
				dest.Model = eModelType.BW
			End If

			'2008.11.25 add ------------------- Start
			dest.ReferLicence = CToSdkConverter.CopyToSdkData(source.ReferLicence, dest.ReferLicence)
			'2008.11.25 add ------------------- End

			If Not source.AbbrNoList Is Nothing Then
				' The array is sized exactly to the list, with ArraySize kept equal, e.g.
				' ["3","7"] gives AbbrNo {3,7} and ArraySize 2. When the list is Nothing, dest's
				' list is left as it was.
				dest.AbbrNoList.AbbrNo = New Short(source.AbbrNoList.Count - 1) {}
				dest.AbbrNoList.ArraySize = Convert.ToInt16(source.AbbrNoList.Count)

				For i As Integer = 0 To source.AbbrNoList.Count - 1
					dest.AbbrNoList.AbbrNo(i) = Convert.ToInt16(source.AbbrNoList(i))
				Next i
			End If

		End Sub

		<CLSCompliant(False)> _
		Public Shared Sub UpdateToProgramKeyToSdk(ByVal source As DataObjectV31.Device.Address.CProgramKey, ByRef dest As cProgramKey)

			'サイズコードの書き換え
			Dim psdaSizeCode As String = source.ScanConfiguration.OriginalSize.SizeCode
			' The copier reads from source, so source's own size code is switched temporarily,
			' e.g. "11x15" to "Item11x15". The Finally block restores it even if the copy throws,
			' so the caller's object ends unchanged.
			source.ScanConfiguration.OriginalSize.SizeCode = SizeCodePSDAToSdk(psdaSizeCode)

			Try
                dest = CToSdkConverter.CopyToSdkData(source, dest)
			Finally
				source.ScanConfiguration.OriginalSize.SizeCode = psdaSizeCode
			End Try
			' The target is forced to Abbr and the send group to UnSet, whatever was copied.
			dest.SendConfiguration.TargetAddressType = eTargetAddressType.Abbr
			dest.SendConfiguration.SendGroup = eComSendGroup.UnSet
			' A zero original dimension becomes 30; the zero checks that follow use 1 instead.
			If dest.ScanConfiguration.OriginalSize.Dimension.X = 0 Then dest.ScanConfiguration.OriginalSize.Dimension.X = 30
			If dest.ScanConfiguration.OriginalSize.Dimension.Y = 0 Then dest.ScanConfiguration.OriginalSize.Dimension.Y = 30

			'2009.02.03 add	---------------- START
			If (dest.SendConfiguration.AddressInfo.BoxMode.BoxID > 0) Then
				dest.SendConfiguration.AddressInfo.BoxMode.Name = ""
			End If
			' Each unset address number or box ID of 0 is sent as 1; nonzero values pass
			' unchanged.
			If dest.SendConfiguration.AddressInfo.AbbrNo = 0 Then dest.SendConfiguration.AddressInfo.AbbrNo = 1
			If dest.SendConfiguration.AddressInfo.BoxMode.BoxID = 0 Then dest.SendConfiguration.AddressInfo.BoxMode.BoxID = 1
			If dest.SendConfiguration.AddressInfo.GroupAbbrNo = 0 Then dest.SendConfiguration.AddressInfo.GroupAbbrNo = 1

			' Zero zoom factors become 1 on each axis independently.
			If dest.ScanConfiguration.Zoom.XYZoom.X = 0 Then dest.ScanConfiguration.Zoom.XYZoom.X = 1
			If dest.ScanConfiguration.Zoom.XYZoom.Y = 0 Then dest.ScanConfiguration.Zoom.XYZoom.Y = 1
			If dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = 0 Then dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = 1
			If dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = 0 Then dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = 1


			'ダイレクトプリント設定も0を1に変える為（-10も存在するので0チェック)
			'------- [DateStamp］------
			If dest.PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value = 0 Then dest.PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value = 1
			If dest.PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value = 0 Then dest.PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value = 1
			'------- [PageStamp］------
			If dest.PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value = 0 Then dest.PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value = 1
			If dest.PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value = 0 Then dest.PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value = 1
			'------- [Stamp］------
			If dest.PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value = 0 Then dest.PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value = 1
			If dest.PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value = 0 Then dest.PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value = 1
			' A zero stamp download file ID is sent as 1.
			If dest.PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID = 0 Then dest.PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID = 1
			'2009.02.03 add	---------------- E N D

		End Sub

		''' <summary>
		''' Walks the public fields of target by reflection. Integer, Short and Int64 fields holding
		''' 0 are set to 1, and fields whose types isStructType accepts are visited recursively.
		''' Nothing stops the walk at once.
		''' </summary>
		<CLSCompliant(False)> _
		Private Shared Sub setNumericValueToOne(ByVal target As Object)
			If target Is Nothing Then Return

			Dim targetType As Type = target.GetType()
			Dim field As FieldInfo
			Dim fields() As FieldInfo = targetType.GetFields

			For i As Integer = 0 To fields.Length - 1
				field = fields(i)
				If isNumericType(field.FieldType) Then

					' Convert.ToInt64 widens Short, Integer and Int64 alike, so one comparison
					' covers all three.
					Dim value As Int64 = Convert.ToInt64(field.GetValue(target))
					If value = 0 Then
						field.SetValue(target, Convert.ToInt16(1))
					End If
				ElseIf isStructType(field.FieldType) Then
					setNumericValueToOne(field.GetValue(target))
				End If

			Next i
		End Sub

		<CLSCompliant(False)> _
		Private Shared Function isNumericType(ByVal targetType As Type) As Boolean

			' Only these three types count as numeric; Byte, unsigned and floating-point fields
			' are neither changed nor recursed into.
			If targetType.Equals(GetType(Integer)) Then Return True
			If targetType.Equals(GetType(Short)) Then Return True
			If targetType.Equals(GetType(Int64)) Then Return True

			Return False
		End Function

		<CLSCompliant(False)> _
		Private Shared Function isStructType(ByVal targetType As Type) As Boolean
			If targetType Is Nothing Then Return False
			' Enums are excluded even when declared in the SDK namespace, so enum fields are never
			' descended into.
			If targetType.IsEnum Then Return False

			' Matching is by the exact namespace string, so only types from that SDK namespace
			' qualify.
			If targetType.Namespace.Equals("DRADEVIO.OpenApiSDKv3.Outer.Struct") Then
				Return True
			Else
				Return False
			End If

		End Function

		<CLSCompliant(False)> _
		Public Shared Sub UpdateToScanSettingToSdk(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.CScan, ByRef dest As cScanPermanentInf)

            dest = CToSdkConverter.CopyToSdkData(source, dest)
			' A zero panel lock timeout is sent as 30; any other value is kept.
			If dest.Function.RealTwainDefault.PanelLockTimeOut = 0 Then
				dest.Function.RealTwainDefault.PanelLockTimeOut = 30
			End If
		End Sub

		<CLSCompliant(False)> _
		Public Shared Function SizeCodePSDAToSdk(ByVal source As String) As String
			' Nothing and "" both give "".
			If source Is Nothing OrElse source.Equals("") Then
				Return ""
			End If

			' Reverse lookup by scanning the values. For example, "11x15" matches the value stored
			' under "Item11x15", so that key is returned. The values in the table are distinct, so
			' enumeration order does not change the result.
			For Each key As String In sizeCodeHash.Keys
				If source.Equals(Convert.ToString(sizeCodeHash(key))) Then
					Return key
				End If
			Next key
			' A code with no match, or one already in SDK form, is returned as is.
			Return source
		End Function

		<CLSCompliant(False)> _
		Public Shared Function SizeCodeSdkToPSDA(ByVal source As String) As String
			If source Is Nothing OrElse source.Equals("") Then
				Return ""
			End If

			' For example, "Item9x13" gives "9x13".
			If sizeCodeHash.Contains(source) Then
				Return Convert.ToString(sizeCodeHash(source))
			End If
			Return source
		End Function

		<CLSCompliant(False)> _
		Public Shared Sub SetToSMimeSettingFromSdk(ByVal source As cGetSMimeOPData, ByRef dest As DataObjectV31.Device.Address.Parameter.CSMimeSetting)
			' dest must already exist; the number and type are stored as text and the certificate
			' data is assigned directly.
			With dest
				.AddressNo = source.GetSMimeInf.AddressNo.ToString
				.AddressType = source.GetSMimeInf.AddressType.ToString
				.CertData = source.GetSMimeInf.CertData
			End With

		End Sub

		<CLSCompliant(False)> _
		Private Shared Function convertByteArrayToString(ByVal source As Byte()) As String
			' Appends the decimal text of each byte with no separator, so {1, 23} gives "123".
			Dim ret = ""

			For i As Integer = 0 To source.Length - 1
				ret = ret & source(i)
			Next i

			Return ret
		End Function

		<CLSCompliant(False)> _
		Private Shared Function convertStringToByteArray(ByVal source As String) As Byte()

			Dim ret(source.Length) As Byte
			For i As Integer = 0 To source.Length - 1
				' Each character is parsed as its own byte, so every character must be a digit or
				' Byte.Parse throws.
				ret(i) = Byte.Parse(source.Substring(i, 1))
			Next i

			Return ret
		End Function

		<CLSCompliant(False)> _
		Public Shared Sub UpdateToSmimeToSdk(ByVal source As DataObjectV31.Device.Address.Parameter.CSMimeSetting, ByRef dest As cSetSMimeIPData)
			' CType from text to Short throws if the number is not numeric or is outside Short
			' range.
			dest.SetSMimeInf.AddressNo = CType(source.AddressNo, Short)
			' Only exactly "Abbr" maps to Abbr; every other type, including "" or a different
			' case, becomes ProgramKey.
			If source.AddressType.ToString = "Abbr" Then
				dest.SetSMimeInf.AddressType = eSetSMimeAddressType.Abbr
			Else
				dest.SetSMimeInf.AddressType = eSetSMimeAddressType.ProgramKey
			End If
			dest.SetSMimeInf.CertData = source.CertData
		End Sub

#End Region

	End Class
End Namespace
