' Builds VLAN package data files, one text file per call, in a fixed layout: a file header line, a
' data header line, a column header line, one normalized record per selected item, and a closing
' "@End" line. Items are picked either by EditFlag (Appended or Modified for the add/update
' functions, Deleted for the ForDelete ones) or, in the S/MIME functions, by walking an S/MIME
' settings list and looking each entry up in a collection. Each function also rebuilds the ByRef
' htIDTable, mapping the 1-based record number to the item's key, so a caller can tie a record
' position back to its item. Several functions change the source objects before writing their
' records, and those changes stay after the call. Every function returns True after "@End" is
' written and False on any exception, and closes the stream in Finally either way.
Option Strict Off
Option Explicit On

Imports System
Imports System.IO
Imports System.Collections
Imports DRADEVIO.BT.PSA.V4.Utility.PackageData
Imports DRADEVIO.BT.PSA.V4.DataObjectV71
Imports DRADEVIO.BT.PSA.V4.DataObjectV71.Device.Common
Imports DRADEVIO.BT.PSA.V4.DataObjectV71.Device.Address
Imports DRADEVIO.BT.PSA.V4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.BT.PSA.V4.DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting
Imports DRADEVIO.BT.PSA.V4.DataObjectV71.Device.UserAuth


Namespace Utility


Partial Public Class CMessageUtility

#Region " パッケージデータ作成関連(VLAN) "

#Region " 認証データ "

	''' <summary>
	''' Writes authentication records for users. deviceAuthType decides which data is looked for
	''' first and sBioType goes with it. If a user lacks that data, deviceCardType2 is tried as a
	''' card fallback unless it is None or ExtraCardType. For example, with users A (has primary
	''' data), B (only deviceCardType2 data) and C (neither), the file holds two records and
	''' htIDTable becomes {1: A's UserName, 2: B's UserName}.
	''' </summary>
	Public Shared Function MakeAuthDataPackageDataVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
											ByVal oUserInfoCollection As CUserInfoCollection, _
											ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, _
											ByVal deviceCardType2 As CAuthDeviceSetting.AuthDataTypeEnum, _
											ByVal sBioType As String, _
											ByRef htIDTable As Hashtable) As Boolean
		Dim oStream As StreamWriter = Nothing

		Try
			'ファイルヘッダー作成
			Dim oFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
			Dim oDataHeader As New DataHeader(CCommon.DataTypeEnum.AuthData)
			Dim iLineCount As Integer = 0
			' The label defaults to "CardAuth" and becomes "BiometricAuth" only when
			' deviceAuthType is None, meaning the primary lookup is the biometric one; it is used
			' only for primary records.
			Dim sCardType As String = "CardAuth"
			If deviceAuthType = AuthDataTypeEnum.None Then
				' 生体認証データ
				sCardType = "BiometricAuth"
			End If

			' create id table
			htIDTable = New Hashtable()

			' Passing False overwrites any existing file rather than appending to it. If this or
			' an earlier step throws, the function returns False without writing anything.
			oStream = New StreamWriter(fileName, False)

			oStream.WriteLine(oFileHeader.GetLine())
			oStream.WriteLine(oDataHeader.GetLine())
			' The header lines are written before any filtering, so an empty collection still
			' yields a valid file of three header lines plus "@End", and an empty htIDTable.
			oStream.WriteLine(CUserInfo.GetAuthDataPackageHeader(True))

			' Records follow the collection's enumeration order; users flagged Deleted or
			' unchanged are skipped entirely.
			For Each oUserInfo As CUserInfo In oUserInfoCollection
				' 新規、更新のデータのみparseの対象とする
				If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
				 oUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
					' 本体設定の認証設定に応じてデータが存在するか確認
					If oUserInfo.HasAuthData(deviceAuthType, sBioType) Then
						' Every record in this file passes through normalizedForPackageData before
						' it is written, the same as in all other functions here.
						oStream.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(sCardType, deviceAuthType, sBioType, True)))
						' The counter counts data records only, not header lines, so the first
						' user written gets key 1 in htIDTable.
						iLineCount += 1

						' add hash data
						htIDTable(iLineCount) = oUserInfo.AuthUserSetting.UserName
					Else
						'VLANの場合所得データがない場合
						If deviceCardType2 = AuthDataTypeEnum.None Then
							' With no secondary type configured, a user without primary data gets
							' no record and no htIDTable entry.
							Continue For
						End If

						' ExtraCardType is excluded from the fallback, so such users are also left
						' out.
						If deviceCardType2 = AuthDataTypeEnum.ExtraCardType Then
							Continue For
						End If

						' The fallback record is always labelled "CardAuth" and passes an empty
						' biometric type, whatever sCardType was set to.
						If oUserInfo.HasAuthData(deviceCardType2, "") Then

							' The record is built, like the presence check above, for
							' deviceCardType2.
							oStream.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord("CardAuth", deviceCardType2, "", True)))
							iLineCount += 1

							' add hash data
							htIDTable(iLineCount) = oUserInfo.AuthUserSetting.UserName

						End If
					End If

				End If
			Next

			' Write END...
			oStream.WriteLine("@End")

			' Reached only after "@End" has been written, so True means the file is complete.
			Return True
		Catch ex As Exception
			' The exception is swallowed, so the caller sees only False. The file may be left
			' partly written without "@End", and htIDTable may hold the entries added before the
			' failure.
			Return False
		Finally
			' Runs on both success and failure so the file handle is released; an error from Close
			' is ignored and does not change the return value.
			If oStream IsNot Nothing Then
				Try
					oStream.Close()
				Catch ex As Exception
				End Try
				oStream = Nothing
			End If
		End Try

	End Function


#End Region   ' " 認証データ "

#Region " グループ短縮データ "

	''' <summary>
	''' Writes group abbreviation records for entries flagged Appended or Modified, keyed in
	''' htIDTable by GroupAbbrNo.
	''' </summary>
	Public Shared Function MakeGroupAbbrPackageDataVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oGroupAbbrCollection As Device.Address.CGroupAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim oStream As StreamWriter = Nothing

		Try
			'ファイルヘッダー作成
			Dim oFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
			Dim oDataHeader As New DataHeader(CCommon.DataTypeEnum.GroupAbbr)
			Dim iLineCount As Integer = 0

			' create id table
			htIDTable = New Hashtable()

			' save group ab data
			oStream = New StreamWriter(fileName, False)

			oStream.WriteLine(oFileHeader.GetLine())
			oStream.WriteLine(oDataHeader.GetLine())
			oStream.WriteLine(Device.Address.CGroupAbbr.GetPackageHeader(True))

			For Each oGroupAbbr As Device.Address.CGroupAbbr In oGroupAbbrCollection
				If oGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
				 oGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Modified Then
					' Other flags, Deleted included, are skipped;
					' MakeGroupAbbrPackageDataForDeleteVLAN handles Deleted entries.
					oStream.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord(True)))
					iLineCount += 1

					' add hash data
					htIDTable(iLineCount) = oGroupAbbr.GroupAbbrNo
				End If
			Next

			' Write END...
			oStream.WriteLine("@End")

			Return True
		Catch ex As Exception
			Return False
		Finally
			If oStream IsNot Nothing Then
				Try
					oStream.Close()
				Catch ex As Exception
				End Try
				oStream = Nothing
			End If
		End Try
	End Function

#End Region   ' " グループ短縮データ "

#Region " SMIME情報 "

	''' <summary>
	''' Writes S/MIME records for program keys named in SMimeList, in list order rather than
	''' collection order. A record is written even when the key has no S/MIME data, and its
	''' certificate data is not set here, unlike in MakeAbbrSmimePackageDataVLAN.
	''' </summary>
	Public Shared Function MakeProgramKeySmimePackageDataForDeleteVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As Device.Address.Parameter.CSMimeSettingList, ByVal oProgramKeyCollection As Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim oStream As StreamWriter = Nothing
		Dim oProgramKey As CProgramKey

		Try
			'ファイルヘッダー作成
			Dim oFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
			Dim oDataHeader As New DataHeader(CCommon.DataTypeEnum.AbbrSmime)
			Dim iLineCount As Integer = 0

			' create id table
			htIDTable = New Hashtable()

			' save abbr data
			oStream = New StreamWriter(fileName, False)

			oStream.WriteLine(oFileHeader.GetLine())
			oStream.WriteLine(oDataHeader.GetLine())
			oStream.WriteLine(CProgramKey.GetSmimePackageHeader(True))

			' ProgramKey
			For i As Integer = 0 To SMimeList.Count - 1
				' Both sides are upper-cased, so "ProgramKey", "programkey" and similar spellings
				' all match; the Abbr functions compare "Abbr" exactly.
				If SMimeList.Item(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then 'Program
					' An AddressNo not found in the collection gives Nothing and is skipped
					' silently. If the same AddressNo appears twice in the list, the same key is
					' written twice under two record numbers.
					oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList.Item(i).AddressNo)
					If oProgramKey Is Nothing = False Then
						'smime情報がない場合でもパッケージデータを作る
						oStream.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord(True)))
						iLineCount += 1
						' add hash data
						htIDTable(iLineCount) = oProgramKey.KeyNo
					End If
				End If
			Next

			' Write END...
			oStream.WriteLine("@End")

			Return True
		Catch ex As Exception
			Return False

		Finally
			If oStream IsNot Nothing Then
				Try
					oStream.Close()
				Catch ex As Exception
				End Try
				oStream = Nothing
			End If
		End Try
	End Function

	''' <summary>
	''' The Abbr counterpart of the program key S/MIME function: entries of SMimeList typed "Abbr"
	''' are looked up by AddressNo and written without touching their certificate data.
	''' </summary>
	Public Shared Function MakeAbbrSmimePackageDataForDeleteVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As Device.Address.Parameter.CSMimeSettingList, ByVal oAbbrCollection As Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim oStream As StreamWriter = Nothing
		Dim oAbbr As CAbbr

		Try
			'ファイルヘッダー作成
			Dim oFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
			Dim oDataHeader As New DataHeader(CCommon.DataTypeEnum.AbbrSmime)
			Dim iLineCount As Integer = 0

			' create id table
			htIDTable = New Hashtable()

			' save abbr data
			oStream = New StreamWriter(fileName, False)

			oStream.WriteLine(oFileHeader.GetLine())
			oStream.WriteLine(oDataHeader.GetLine())
			oStream.WriteLine(CAbbr.GetSmimePackageHeader(True))

			' Abbr
			For i As Integer = 0 To SMimeList.Count - 1
				' Unlike the program key version, this comparison is case-sensitive, so "ABBR" or
				' "abbr" entries are ignored.
				If SMimeList.Item(i).AddressType = "Abbr" Then 'Abbr
					oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList.Item(i).AddressNo)
					If oAbbr Is Nothing = False Then
						'smime情報がない場合でもパッケージデータを作る
						oStream.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord(True)))
						iLineCount += 1

						' add hash data
						htIDTable(iLineCount) = oAbbr.AbbrNo
					End If
				End If
			Next

			' Write END...
			oStream.WriteLine("@End")

			Return True
		Catch ex As Exception
			Return False
		Finally
			If oStream IsNot Nothing Then
				Try
					oStream.Close()
				Catch ex As Exception
				End Try
				oStream = Nothing
			End If
		End Try
	End Function

#End Region   ' " SMIME情報 "

#Region " プログラム短縮情報情報 "
	''' <summary>
	''' Writes program key records flagged Deleted, keyed in htIDTable by KeyNo; SendGroup is left
	''' as it is, unlike in MakeProgramPackageDataVLAN.
	''' </summary>
	Public Shared Function MakeProgramPackageDataForDeleteVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim oStream As StreamWriter = Nothing

		Try
			'ファイルヘッダー作成
			Dim oFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
			Dim oDataHeader As New DataHeader(CCommon.DataTypeEnum.ProgramKey)
			Dim iLineCount As Integer = 0

			' create id table
			htIDTable = New Hashtable()

			oStream = New StreamWriter(fileName, False)

			oStream.WriteLine(oFileHeader.GetLine())
			oStream.WriteLine(oDataHeader.GetLine())
			oStream.WriteLine(Device.Address.CProgramKey.GetPackageHeader(True))


			For Each oProgramKey As CProgramKey In oProgramKeyCollection
				' Appended, Modified and unchanged keys are skipped here.
				If oProgramKey.EditFlag = CEnumDefine.EEditFlag.Deleted Then
					oStream.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord(True)))
					iLineCount += 1

					' add hash data
					htIDTable(iLineCount) = oProgramKey.KeyNo
				End If
			Next

			' Write END...
			oStream.WriteLine("@End")

			Return True
		Catch ex As Exception
			Return False
		Finally
			If oStream IsNot Nothing Then
				Try
					oStream.Close()
				Catch ex As Exception
				End Try
				oStream = Nothing
			End If
		End Try
	End Function

#End Region   ' " Program短縮情報 "

#Region " グループ短縮データ "

	''' <summary>
	''' Writes group abbreviation records flagged Deleted, with the same layout and header as
	''' MakeGroupAbbrPackageDataVLAN.
	''' </summary>
	Public Shared Function MakeGroupAbbrPackageDataForDeleteVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oGroupAbbrCollection As Device.Address.CGroupAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim oStream As StreamWriter = Nothing

		Try
			'ファイルヘッダー作成
			Dim oFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
			Dim oDataHeader As New DataHeader(CCommon.DataTypeEnum.GroupAbbr)
			Dim iLineCount As Integer = 0

			' create id table
			htIDTable = New Hashtable()

			' save group ab data
			oStream = New StreamWriter(fileName, False)

			oStream.WriteLine(oFileHeader.GetLine())
			oStream.WriteLine(oDataHeader.GetLine())
			oStream.WriteLine(CGroupAbbr.GetPackageHeader(True))

			For Each oGroupAbbr As Device.Address.CGroupAbbr In oGroupAbbrCollection
				If oGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted Then
					oStream.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord(True)))
					iLineCount += 1

					' add hash data
					htIDTable(iLineCount) = oGroupAbbr.GroupAbbrNo
				End If
			Next

			' Write END...
			oStream.WriteLine("@End")

			Return True
		Catch ex As Exception
			Return False
		Finally
			If oStream IsNot Nothing Then
				Try
					oStream.Close()
				Catch ex As Exception
				End Try
				oStream = Nothing
			End If
		End Try
	End Function

#End Region   ' " グループ短縮データ "

#Region " 短縮情報情報 "

	''' <summary>
	''' Writes abbreviation records flagged Deleted. Unlike MakeAbbrPackageDataVLAN, ImageType is
	''' written as stored.
	''' </summary>
	Public Shared Function MakeAbbrPackageDataForDeleteVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String, _
 ByVal oAbbrCollection As Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim oStream As StreamWriter = Nothing

		Try
			'ファイルヘッダー作成
			Dim oFileHeader As New FileHeader(OapMajor, OapMinor, productName)
			Dim oDataHeader As New DataHeader(CCommon.DataTypeEnum.Abbr)
			Dim iLineCount As Integer = 0

			' create id table
			htIDTable = New Hashtable()

			' save abbr data
			oStream = New StreamWriter(fileName, False)

			oStream.WriteLine(oFileHeader.GetLine())
			oStream.WriteLine(oDataHeader.GetLine())
			oStream.WriteLine(CAbbr.GetPackageHeader(True))


			For Each oAbbr As CAbbr In oAbbrCollection
				If oAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted Then

					oStream.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord(True)))
					iLineCount += 1

					' add hash data
					htIDTable(iLineCount) = oAbbr.AbbrNo


				End If
			Next

			' Write END...
			oStream.WriteLine("@End")

			Return True
		Catch ex As Exception
			Return False
		Finally
			If oStream IsNot Nothing Then
				Try
					oStream.Close()
				Catch ex As Exception
				End Try
				oStream = Nothing
			End If
		End Try
	End Function

	''' <summary>
	''' Writes abbreviation records flagged Appended or Modified, keyed in htIDTable by AbbrNo.
	''' </summary>
	Public Shared Function MakeAbbrPackageDataVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String, _
			 ByVal oAbbrCollection As Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim oStream As StreamWriter = Nothing

		Try
			'ファイルヘッダー作成
			Dim oFileHeader As New FileHeader(OapMajor, OapMinor, productName)
			Dim oDataHeader As New DataHeader(CCommon.DataTypeEnum.Abbr)
			Dim iLineCount As Integer = 0

			' create id table
			htIDTable = New Hashtable()

			' save abbr data
			oStream = New StreamWriter(fileName, False)

			oStream.WriteLine(oFileHeader.GetLine())
			oStream.WriteLine(oDataHeader.GetLine())
			oStream.WriteLine(CAbbr.GetPackageHeader(True))

			For Each oAbbr As CAbbr In oAbbrCollection
				If oAbbr.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
				  oAbbr.EditFlag = CEnumDefine.EEditFlag.Modified Then
					'端末設定機能ではPhoto選択不可のため「Photo」を出力しないようにする。
					If oAbbr.SendConfiguration.AddressInfo.ImageType = "Photo" Then
						' This changes the caller's CAbbr object, not a copy, so the blanked
						' ImageType stays after the call and later code sees "" instead of
						' "Photo".
						oAbbr.SendConfiguration.AddressInfo.ImageType = ""
					End If
					oStream.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord(True)))
					iLineCount += 1

					' add hash data
					htIDTable(iLineCount) = oAbbr.AbbrNo

				End If

			Next

			' Write END...
			oStream.WriteLine("@End")

			Return True
		Catch ex As Exception
			Return False
		Finally
			If oStream IsNot Nothing Then
				Try
					oStream.Close()
				Catch ex As Exception
				End Try
				oStream = Nothing
			End If
		End Try
	End Function

#End Region   ' " 短縮情報情報 "

#Region " Program短縮情報 "
	''' <summary>
	''' Writes program key records flagged Appended or Modified, keyed in htIDTable by KeyNo.
	''' </summary>
	Public Shared Function MakeProgramPackageDataVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
			 ByVal oProgramKeyCollection As Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim oStream As StreamWriter = Nothing

		Try
			'ファイルヘッダー作成
			Dim oFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
			Dim oDataHeader As New DataHeader(CCommon.DataTypeEnum.ProgramKey)
			Dim iLineCount As Integer = 0

			' create id table
			htIDTable = New Hashtable()

			oStream = New StreamWriter(fileName, False)

			oStream.WriteLine(oFileHeader.GetLine())
			oStream.WriteLine(oDataHeader.GetLine())
			oStream.WriteLine(CProgramKey.GetPackageHeader(True))


			For Each oProgramKey As CProgramKey In oProgramKeyCollection
				If oProgramKey.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
					oProgramKey.EditFlag = CEnumDefine.EEditFlag.Modified Then
					' SendGroup is forced to "Send" on the caller's object before the record is
					' built, so every written record carries that value and the object keeps it
					' after the call.
					oProgramKey.SendConfiguration.SendGroup = "Send"
					oStream.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord(True)))
					iLineCount += 1

					' add hash data
					htIDTable(iLineCount) = oProgramKey.KeyNo
				End If
			Next

			' Write END...
			oStream.WriteLine("@End")

			Return True
		Catch ex As Exception
			Return False
		Finally
			If oStream IsNot Nothing Then
				Try
					oStream.Close()
				Catch ex As Exception
				End Try
				oStream = Nothing
			End If
		End Try
	End Function

#End Region   ' "　Program短縮情報 "

#Region " SMIME情報 "

	''' <summary>
	''' Writes S/MIME records for abbreviations named in SMimeList. It stores each entry's
	''' certificate in the matching CAbbr before writing, so the record and the object both carry
	''' it.
	''' </summary>
	Public Shared Function MakeAbbrSmimePackageDataVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As Device.Address.Parameter.CSMimeSettingList, ByVal oAbbrCollection As Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
		Dim oStream As StreamWriter = Nothing
		Dim oAbbr As CAbbr

		Try
			'ファイルヘッダー作成
			Dim oFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
			Dim oDataHeader As New DataHeader(CCommon.DataTypeEnum.AbbrSmime)
			Dim iLineCount As Integer = 0

			' create id table
			htIDTable = New Hashtable()

			' save abbr data
			oStream = New StreamWriter(fileName, False)

			oStream.WriteLine(oFileHeader.GetLine())
			oStream.WriteLine(oDataHeader.GetLine())
			oStream.WriteLine(CAbbr.GetSmimePackageHeader(True))

			' Abbr
			For i As Integer = 0 To SMimeList.Count - 1
				If SMimeList.Item(i).AddressType = "Abbr" Then 'Abbr
					oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList.Item(i).AddressNo)
					If oAbbr Is Nothing = False Then
						'Base64形式証明書情報をHex変換
						oAbbr.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList.Item(i).CertData)

						' The record is built after CertificationData has been set, so it includes
						' that value; if the lookup fails, the certificate is neither stored nor
						' written.
						oStream.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord(True)))
						iLineCount += 1

						' add hash data
						htIDTable(iLineCount) = oAbbr.AbbrNo
					End If
				End If
			Next

			' Write END...
			oStream.WriteLine("@End")

			Return True
		Catch ex As Exception
			Return False
		Finally
			If oStream IsNot Nothing Then
				Try
					oStream.Close()
				Catch ex As Exception
				End Try
				oStream = Nothing
			End If
		End Try
	End Function


#End Region   ' " SMIME情報 "

#End Region '  VLAN用

End Class
End Namespace
