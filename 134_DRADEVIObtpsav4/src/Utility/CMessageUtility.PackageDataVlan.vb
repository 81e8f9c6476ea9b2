' Each function writes one package file and returns True only if the whole file was written. The
' file has a file-header line, a data-header line, a column-header line, one normalized record per
' selected item, and a closing "@End" line. Selection varies by function: every user for the auth
' delete file; items flagged Deleted for the other delete files; items flagged Modified or
' Registered for the control files; and S/MIME list entries that resolve to a program key or abbr.
' Alongside the file, each function builds htIDTable, which maps each record's 1-based position to
' that item's identifier. The functions share no state, and each call overwrites the target file
' and replaces the caller's table.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.Utility.PackageData

Namespace Utility
Partial Public Class CMessageUtility

#Region "Auth Data "
	''' <summary>
	''' 認証データを一括削除ファイル用文字列に変換する
	''' </summary>
	Public Shared Function MakeAuthDataPackageDataForDeleteVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As CUserInfoCollection, ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, ByVal bioType As String, ByRef htIDTable As Hashtable) As Boolean
		' Starts as Nothing so the Finally block can tell whether the file was ever opened before
		' trying to close it.
		Dim objWriter As IO.StreamWriter = Nothing

		Dim oFileHeader As bt.psa.v4.Utility.PackageData.FileHeader
		Dim oDataHeader As bt.psa.v4.Utility.PackageData.DataHeader
		' Counts written records and serves as the htIDTable key, so the first data record is key
		' 1, the second key 2, and so on.
		Dim lNum As Integer = 0
		' Defaults to the card label, and any device type other than Biometric keeps it; for
		' example, a Biometric device makes every record carry "BiometricAuth".
		Dim sAuthDataType As String = "CardAuth"
		If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
			sAuthDataType = "BiometricAuth"
		End If

		Try
			' If a header constructor throws here, control jumps to the Catch before htIDTable is
			' replaced, so the caller's table is left as it was.
			oFileHeader = New bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
			oDataHeader = New bt.psa.v4.Utility.PackageData.DataHeader(CCommon.DataTypeEnum.AuthData)
			' A fresh table is created before the file is opened, so a failure to open the file
			' still hands back an empty table along with False.
			htIDTable = New Hashtable()

			'書き込むファイルが既に存在している場合は、上書きする
			objWriter = New System.IO.StreamWriter(fileName, False)

			' The two header lines and the column header must come first and in this order, ahead
			' of any records, for every file these functions write.
			objWriter.WriteLine(oFileHeader.GetLine)
			objWriter.WriteLine(oDataHeader.GetLine)
			objWriter.WriteLine(CUserInfo.GetAuthDataPackageHeader(True))
			' No EditFlag check here: every user in the collection gets a record, so the delete
			' file covers the whole collection.
			For Each oUserInfo As CUserInfo In oUserInfoCollection
				' The trailing True is passed to the record builder just as it was to the
				' column-header builder on the line above.
				objWriter.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(sAuthDataType, deviceAuthType, bioType, True)))
				lNum += 1
				' Keys are boxed Integer values, and a Hashtable compares keys with Equals, so a
				' caller must look them up with Integer keys; a Long key of 1 will not match.
				htIDTable(lNum) = oUserInfo.AuthUserSetting.UserName
			Next
			'終端文字を書き込む
			objWriter.WriteLine("@End")

			' The Finally block still runs after this return, closing the writer and flushing
			' buffered lines to disk.
			Return True
		Catch ex As Exception
			' Any exception, whether from opening, writing or building a record, turns into False;
			' lines already written stay in the file, and htIDTable keeps the entries added so
			' far.
			Return False
		Finally
			If (objWriter IsNot Nothing) Then
				Try
					' An error while closing is swallowed, so it never replaces the value already
					' chosen for return.
					objWriter.Close()
				Catch ex As Exception

				End Try
				objWriter = Nothing
			End If
		End Try
	End Function

	''' <summary>
	''' 認証データを一括制御用文字列に変換する
	''' </summary>
	Public Shared Function MakeAuthDataPackageDataVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As CUserInfoCollection, ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, ByVal deviceCardType2 As CAuthDeviceSetting.AuthDataTypeEnum, ByVal sBioType As String, ByRef htIDTable As Hashtable) As Boolean
		' Shares the same header, footer and error handling as the delete version above; only the
		' choice of which users and which auth type go into each record differs.
		Dim objWriter As IO.StreamWriter = Nothing

		Dim oFileHeader As bt.psa.v4.Utility.PackageData.FileHeader
		Dim oDataHeader As bt.psa.v4.Utility.PackageData.DataHeader
		Dim lNum As Integer = 0
		Dim sAuthDataType As String = "CardAuth"
		If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
			sAuthDataType = "BiometricAuth"
		End If
		Try
			oFileHeader = New bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
			oDataHeader = New bt.psa.v4.Utility.PackageData.DataHeader(CCommon.DataTypeEnum.AuthData)
			htIDTable = New Hashtable()

			'書き込むファイルが既に存在している場合は、上書きする
			objWriter = New System.IO.StreamWriter(fileName, False)

			objWriter.WriteLine(oFileHeader.GetLine)
			objWriter.WriteLine(oDataHeader.GetLine)
			objWriter.WriteLine(CUserInfo.GetAuthDataPackageHeader(True))

			' Only users flagged Modified or Registered pass the check below; users with any other
			' flag, including Deleted, get no record.
			For Each oUserInfo As CUserInfo In oUserInfoCollection
				''フラグが無変更、追加、更新のもののみ対象
				If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified OrElse oUserInfo.EditFlag = CEnumDefine.EEditFlag.Registered Then


					' The primary device auth type is tried first, and a user who has data for it
					' is written with the primary label and bio type.
					If oUserInfo.HasAuthData(deviceAuthType, sBioType) Then
						objWriter.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(sAuthDataType, deviceAuthType, sBioType, True)))
						lNum += 1
						htIDTable(lNum) = oUserInfo.AuthUserSetting.UserName
					Else

						' The fallback to the second type is taken only when it names a
						' non-biometric type; None or Biometric means the user is skipped without
						' a record.
						Select Case deviceCardType2
							Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric, CAuthDeviceSetting.AuthDataTypeEnum.None
								'書き込まないカードデータタイプだった場合
								Continue For
						End Select
						' The second type is checked with an empty bio type, because a biometric
						' variant does not apply to it.
						If oUserInfo.HasAuthData(deviceCardType2, "") Then
							'Cardもしくは、の上の段でBiometricを書き込むことにしているので、ここではBiometric以外が来ることにる
							objWriter.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord("CardAuth", deviceCardType2, "", True)))
							' The counter only advances when a record is actually written, so
							' skipped users leave no gaps in the htIDTable keys.
							lNum += 1
							htIDTable(lNum) = oUserInfo.AuthUserSetting.UserName
						End If
					End If
				End If
			Next
			'終端文字を書き込む
			objWriter.WriteLine("@End")

			Return True

		Catch ex As Exception
			Return False
		Finally
			If (objWriter IsNot Nothing) Then
				Try
					objWriter.Close()
				Catch ex As Exception

				End Try
				objWriter = Nothing
			End If
		End Try
	End Function
#End Region
#Region "Group Abbr Data "
	''' <summary>
	''' Group Abbr データを一括制御用文字列に変換する
	''' </summary>
	Public Shared Function MakeGroupAbbrPackageDataVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oGroupAbbrCollection As bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim objWriter As IO.StreamWriter = Nothing

		Dim oFileHeader As bt.psa.v4.Utility.PackageData.FileHeader
		Dim oDataHeader As bt.psa.v4.Utility.PackageData.DataHeader
		Dim lNum As Integer = 0

		Try
			oFileHeader = New bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
			' The GroupAbbr data type in this header tells this control file apart from the other
			' package types built in this class.
			oDataHeader = New bt.psa.v4.Utility.PackageData.DataHeader(CCommon.DataTypeEnum.GroupAbbr)
			htIDTable = New Hashtable()

			'書き込むファイルが既に存在している場合は、上書きする
			objWriter = New System.IO.StreamWriter(fileName, False)

			objWriter.WriteLine(oFileHeader.GetLine)
			objWriter.WriteLine(oDataHeader.GetLine)
			objWriter.WriteLine(bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr.GetPackageHeader(True))
			For Each oGroupAbbr As bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr In oGroupAbbrCollection
				'フラグが無変更、追加、更新のもののみ対象
				If oGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Modified OrElse oGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
					objWriter.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord(True)))
					lNum += 1
					' Group records are identified by their group abbr number rather than by
					' position in the collection.
					htIDTable(lNum) = oGroupAbbr.GroupAbbrNo
				End If
			Next
			'終端文字を書き込む
			objWriter.WriteLine("@End")

			Return True

		Catch ex As Exception
			Return False
		Finally
			If (objWriter IsNot Nothing) Then
				Try
					objWriter.Close()
				Catch ex As Exception

				End Try
				objWriter = Nothing
			End If
		End Try
	End Function
#End Region


#Region "Program SMime Data "
	''' <summary>
	''' SMime データを一括削除ファイル用文字列に変換する
	''' </summary>
	Public Shared Function MakeProgramKeySmimePackageDataForDeleteVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As bt.psa.v4.DataObjectV74.Device.Address.Parameter.CSMimeSettingList, ByVal oProgramKeyCollection As bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim objWriter As IO.StreamWriter = Nothing

		Dim oFileHeader As bt.psa.v4.Utility.PackageData.FileHeader
		Dim oDataHeader As bt.psa.v4.Utility.PackageData.DataHeader
		Dim lNum As Integer = 0

		Try
			oFileHeader = New bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
			' This uses the AbbrSmime data type even though the records come from program keys,
			' the same header type as the abbr S/MIME delete file below.
			oDataHeader = New bt.psa.v4.Utility.PackageData.DataHeader(CCommon.DataTypeEnum.AbbrSmime)
			htIDTable = New Hashtable()

			'書き込むファイルが既に存在している場合は、上書きする
			objWriter = New System.IO.StreamWriter(fileName, False)

			objWriter.WriteLine(oFileHeader.GetLine)
			objWriter.WriteLine(oDataHeader.GetLine)
			objWriter.WriteLine(bt.psa.v4.DataObjectV74.Device.Address.CProgramKey.GetSmimePackageHeader(True))

			' The loop is driven by the S/MIME setting list, not by the key collection, so only
			' keys referenced there are written, in the list's order.
			For nIndex As Integer = 0 To SMimeList.Count - 1
				' Both sides are upper-cased, so "ProgramKey", "programkey" and other casings all
				' match.
				If SMimeList(nIndex).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
					Dim oProgramKey As bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
					' The lookup uses the S/MIME entry's AddressNo; when it finds no key, the
					' entry is skipped and the counter does not advance.
					oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList(nIndex).AddressNo)
					If oProgramKey IsNot Nothing Then
						objWriter.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord(True)))
						lNum += 1
						htIDTable(lNum) = oProgramKey.KeyNo		'IDはprogram Keyno(1~500)
					End If
				End If
			Next
			'終端文字を書き込む
			objWriter.WriteLine("@End")

			Return True

		Catch ex As Exception
			Return False
		Finally
			If (objWriter IsNot Nothing) Then
				Try
					objWriter.Close()
				Catch ex As Exception

				End Try
				objWriter = Nothing
			End If
		End Try
	End Function


	''' <summary>
	''' Abbr Smime データを一括削除ファイル用文字列に変換する
	''' </summary>
	Public Shared Function MakeAbbrSmimePackageDataForDeleteVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As bt.psa.v4.DataObjectV74.Device.Address.Parameter.CSMimeSettingList, ByVal oAbbrCollection As bt.psa.v4.DataObjectV74.Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim objWriter As IO.StreamWriter = Nothing

		Dim oFileHeader As bt.psa.v4.Utility.PackageData.FileHeader
		Dim oDataHeader As bt.psa.v4.Utility.PackageData.DataHeader
		Dim lNum As Integer = 0

		Try
			oFileHeader = New bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
			' Same data type as the program-key S/MIME delete file; the two functions differ in
			' which list entries they pick and which collection they search.
			oDataHeader = New bt.psa.v4.Utility.PackageData.DataHeader(CCommon.DataTypeEnum.AbbrSmime)
			htIDTable = New Hashtable()

			'書き込むファイルが既に存在している場合は、上書きする
			objWriter = New System.IO.StreamWriter(fileName, False)

			objWriter.WriteLine(oFileHeader.GetLine)
			objWriter.WriteLine(oDataHeader.GetLine)
			objWriter.WriteLine(bt.psa.v4.DataObjectV74.Device.Address.CAbbr.GetSmimePackageHeader(True))


			' List entries that do not resolve to an abbr are skipped, so the counter stays
			' contiguous over written records only.
			For nIndex As Integer = 0 To SMimeList.Count - 1
				' Unlike the program-key variant, this comparison is exact and case-sensitive, so
				' only the spelling "Abbr" matches.
				If SMimeList(nIndex).AddressType = "Abbr" Then
					Dim oAbbr As bt.psa.v4.DataObjectV74.Device.Address.CAbbr
					' Entries are resolved through the abbr number, and a number missing from the
					' collection produces no record.
					oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList(nIndex).AddressNo)
					If oAbbr IsNot Nothing Then
						objWriter.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord(True)))
						lNum += 1
						htIDTable(lNum) = oAbbr.AbbrNo
					End If
				End If
			Next
			'終端文字を書き込む
			objWriter.WriteLine("@End")

			Return True

		Catch ex As Exception
			Return False
		Finally
			If (objWriter IsNot Nothing) Then
				Try
					objWriter.Close()
				Catch ex As Exception

				End Try
				objWriter = Nothing
			End If
		End Try
	End Function

#End Region
#Region "Abbr Data "

	''' <summary>
	''' Program データを一括削除ファイル用文字列に変換する
	''' </summary>
	Public Shared Function MakeProgramPackageDataForDeleteVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim objWriter As IO.StreamWriter = Nothing

		Dim oFileHeader As bt.psa.v4.Utility.PackageData.FileHeader
		Dim oDataHeader As bt.psa.v4.Utility.PackageData.DataHeader
		Dim lNum As Integer = 0

		Try
			oFileHeader = New bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
			' The ProgramKey data type is shared by this delete file and the program control file
			' further down.
			oDataHeader = New bt.psa.v4.Utility.PackageData.DataHeader(CCommon.DataTypeEnum.ProgramKey)
			htIDTable = New Hashtable()

			'書き込むファイルが既に存在している場合は、上書きする
			objWriter = New System.IO.StreamWriter(fileName, False)

			objWriter.WriteLine(oFileHeader.GetLine)
			objWriter.WriteLine(oDataHeader.GetLine)
			objWriter.WriteLine(bt.psa.v4.DataObjectV74.Device.Address.CProgramKey.GetPackageHeader(True))

			For Each oProgramKey As bt.psa.v4.DataObjectV74.Device.Address.CProgramKey In oProgramKeyCollection
				'フラグがが消去のもののみを対象とする
				If oProgramKey.EditFlag = CEnumDefine.EEditFlag.Deleted Then
					objWriter.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord(True)))
					lNum += 1
					' Key numbers become the IDs, so a caller can map a result for record N back
					' to the key through htIDTable(N).
					htIDTable(lNum) = oProgramKey.KeyNo		'IDはprogram Keyno(1~500)
				End If
			Next
			'終端文字を書き込む
			objWriter.WriteLine("@End")

			Return True

		Catch ex As Exception
			Return False
		Finally
			If (objWriter IsNot Nothing) Then
				Try
					objWriter.Close()
				Catch ex As Exception

				End Try
				objWriter = Nothing
			End If
		End Try
	End Function


	''' <summary>
	''' Group Abbr データを一括削除ファイル用文字列に変換する
	''' ver4.0.0.2適用VLAN
	''' </summary>
	Public Shared Function MakeGroupAbbrPackageDataForDeleteVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oGroupAbbrCollection As bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim objWriter As IO.StreamWriter = Nothing

		Dim oFileHeader As bt.psa.v4.Utility.PackageData.FileHeader
		Dim oDataHeader As bt.psa.v4.Utility.PackageData.DataHeader
		Dim lNum As Integer = 0

		Try
			oFileHeader = New bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
			' The same GroupAbbr header as the control variant; the two differ only in which
			' EditFlag is selected.
			oDataHeader = New bt.psa.v4.Utility.PackageData.DataHeader(CCommon.DataTypeEnum.GroupAbbr)
			htIDTable = New Hashtable()

			'書き込むファイルが既に存在している場合は、上書きする
			objWriter = New System.IO.StreamWriter(fileName, False)

			objWriter.WriteLine(oFileHeader.GetLine)
			objWriter.WriteLine(oDataHeader.GetLine)
			objWriter.WriteLine(bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr.GetPackageHeader(True))
			For Each oGroupAbbr As bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr In oGroupAbbrCollection
				'フラグが削除のもののみ対象
				If oGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted Then
					objWriter.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord(True)))
					lNum += 1
					htIDTable(lNum) = oGroupAbbr.GroupAbbrNo
				End If
			Next
			'終端文字を書き込む
			objWriter.WriteLine("@End")

			Return True

		Catch ex As Exception
			Return False
		Finally
			If (objWriter IsNot Nothing) Then
				Try
					objWriter.Close()
				Catch ex As Exception

				End Try
				objWriter = Nothing
			End If
		End Try
	End Function

	''' <summary>
	''' Abbr データを一括削除ファイル用文字列に変換する
	''' </summary>
	Public Shared Function MakeAbbrPackageDataForDeleteVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String, ByVal oAbbrCollection As bt.psa.v4.DataObjectV74.Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim objWriter As IO.StreamWriter = Nothing

		Dim oFileHeader As bt.psa.v4.Utility.PackageData.FileHeader
		Dim oDataHeader As bt.psa.v4.Utility.PackageData.DataHeader
		Dim lNum As Integer = 0

		Try
			oFileHeader = New bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, productName)
			' The same Abbr data type as the abbr control file; the EditFlag filter decides
			' whether this is a delete or a control file.
			oDataHeader = New bt.psa.v4.Utility.PackageData.DataHeader(CCommon.DataTypeEnum.Abbr)
			htIDTable = New Hashtable()

			'書き込むファイルが既に存在している場合は、上書きする
			objWriter = New System.IO.StreamWriter(fileName, False)

			objWriter.WriteLine(oFileHeader.GetLine)
			objWriter.WriteLine(oDataHeader.GetLine)
			objWriter.WriteLine(bt.psa.v4.DataObjectV74.Device.Address.CAbbr.GetPackageHeader(True))
			For Each oAbbr As bt.psa.v4.DataObjectV74.Device.Address.CAbbr In oAbbrCollection
				'フラグが削除のもののみを対象とする
				If oAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted Then
					objWriter.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord(True)))
					lNum += 1
					htIDTable(lNum) = oAbbr.AbbrNo
				End If
			Next
			'終端文字を書き込む
			objWriter.WriteLine("@End")

			Return True

		Catch ex As Exception
			Return False
		Finally
			If (objWriter IsNot Nothing) Then
				Try
					objWriter.Close()
				Catch ex As Exception

				End Try
				objWriter = Nothing
			End If
		End Try
	End Function

	''' <summary>
	''' Abbr データを一括制御用文字列に変換する
	''' ＶＬＡＮ
	''' </summary>
	Public Shared Function MakeAbbrPackageDataVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String, ByVal oAbbrCollection As bt.psa.v4.DataObjectV74.Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim objWriter As IO.StreamWriter = Nothing

		Dim oFileHeader As bt.psa.v4.Utility.PackageData.FileHeader
		Dim oDataHeader As bt.psa.v4.Utility.PackageData.DataHeader
		Dim lNum As Integer = 0

		Try
			oFileHeader = New bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, productName)
			oDataHeader = New bt.psa.v4.Utility.PackageData.DataHeader(CCommon.DataTypeEnum.Abbr)
			htIDTable = New Hashtable()

			'書き込むファイルが既に存在している場合は、上書きする
			objWriter = New System.IO.StreamWriter(fileName, False)

			objWriter.WriteLine(oFileHeader.GetLine)
			objWriter.WriteLine(oDataHeader.GetLine)
			objWriter.WriteLine(bt.psa.v4.DataObjectV74.Device.Address.CAbbr.GetPackageHeader(True))
			For Each oAbbr As bt.psa.v4.DataObjectV74.Device.Address.CAbbr In oAbbrCollection
				'フラグが無変更、追加、更新のもののみを対象とする
				If oAbbr.EditFlag = CEnumDefine.EEditFlag.Modified OrElse oAbbr.EditFlag = CEnumDefine.EEditFlag.Registered Then
					' The image type is changed on the abbr object itself, before its record is
					' built, so the written record carries a blank value instead of "Photo".
					If oAbbr.SendConfiguration.AddressInfo.ImageType = "Photo" Then		'「Photo」を一度「MixedContent」で制御してから、空白で制御
						oAbbr.SendConfiguration.AddressInfo.ImageType = ""
					End If
					' Abbrs whose image type is anything other than "Photo" are written unchanged.
					objWriter.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord(True)))
					lNum += 1
					' Abbr numbers become the IDs, in the order the qualifying items appear in the
					' collection.
					htIDTable(lNum) = oAbbr.AbbrNo
				End If
			Next
			'終端文字を書き込む
			objWriter.WriteLine("@End")

			Return True

		Catch ex As Exception
			Return False
		Finally
			If (objWriter IsNot Nothing) Then
				Try
					objWriter.Close()
				Catch ex As Exception

				End Try
				objWriter = Nothing
			End If
		End Try
	End Function

	''' <summary>
	''' Program データを一括制御用文字列に変換する
	''' ＶＬＡＮ
	''' </summary>
	Public Shared Function MakeProgramPackageDataVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim objWriter As IO.StreamWriter = Nothing

		Dim oFileHeader As bt.psa.v4.Utility.PackageData.FileHeader
		Dim oDataHeader As bt.psa.v4.Utility.PackageData.DataHeader
		Dim lNum As Integer = 0

		Try
			oFileHeader = New bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
			' The ProgramKey header is shared with the delete variant, so the selection filter
			' below is what makes this a control file.
			oDataHeader = New bt.psa.v4.Utility.PackageData.DataHeader(CCommon.DataTypeEnum.ProgramKey)
			htIDTable = New Hashtable()

			'書き込むファイルが既に存在している場合は、上書きする
			objWriter = New System.IO.StreamWriter(fileName, False)

			objWriter.WriteLine(oFileHeader.GetLine)
			objWriter.WriteLine(oDataHeader.GetLine)
			objWriter.WriteLine(bt.psa.v4.DataObjectV74.Device.Address.CProgramKey.GetPackageHeader(True))

			For Each oProgramKeyNo As bt.psa.v4.DataObjectV74.Device.Address.CProgramKey In oProgramKeyCollection
				'フラグが無変更、追加、更新のもののみを対象とする
				If oProgramKeyNo.EditFlag = CEnumDefine.EEditFlag.Modified OrElse oProgramKeyNo.EditFlag = CEnumDefine.EEditFlag.Registered Then
					' The send group is set on the key object itself before its record is built,
					' so every written program record carries "Send" whatever value it held
					' before.
					oProgramKeyNo.SendConfiguration.SendGroup = "Send"	'制御前はSendかDialMofidyしかないので、ここでは出力時にはSendに強制
					objWriter.WriteLine(normalizedForPackageData(oProgramKeyNo.GetPackageDataRecord(True)))
					lNum += 1
					' The ID recorded is the key number, matching the delete variant, so results
					' from both files can be mapped back the same way.
					htIDTable(lNum) = oProgramKeyNo.KeyNo		'IDはprogram Keyno(1~500)
				End If
			Next
			'終端文字を書き込む
			objWriter.WriteLine("@End")

			Return True

		Catch ex As Exception
			Return False
		Finally
			If (objWriter IsNot Nothing) Then
				Try
					objWriter.Close()
				Catch ex As Exception

				End Try
				objWriter = Nothing
			End If
		End Try
	End Function

#End Region

End Class
End Namespace
