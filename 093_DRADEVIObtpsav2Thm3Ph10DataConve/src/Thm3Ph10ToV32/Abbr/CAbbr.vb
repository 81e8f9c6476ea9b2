' Converts abbreviated-dial entries from one device data model (a CABUDataCollection of
' CABUDataInfo) into another (a CAbbrCollection of UnityAbbr). CreateCollection builds a new
' target collection from each source entry whose EditMode is 1, 2 or 3. MoveCollection instead
' reuses existing target slots flagged Deleted or NotRegistered, starting at a given index. Both
' paths call IsEnabledComMode, which returns True for every entry. Both then call ConvertItem,
' which fills the edit flag, name, search key, send settings and fax settings in place on the
' target object it is given.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Data
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Data.Info
Imports UnityAbbr = DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr

Namespace Thm3Ph10ToV32.Abbr
	''' <summary>
	''' Holds only Shared members and no fields, so no state carries over between calls.
	''' </summary>
	Public Class CAbbr
#Region "コレクション全体の変換関連"

		''' <summary>
		'''  オブジェクトを作成するメソッド
		''' </summary>
		''' <param name="objTigrisAbbrCollection">Tigris版短縮コレクション</param>
		''' <returns>Unity版短縮コレクション</returns>
		''' <remarks>
		''' 
		''' </remarks>
		''' 
		Public Shared Function CreateCollection(ByVal objTigrisAbbrCollection As CABUDataCollection) As CAbbrCollection

			' 変換後オブジェクト生成
			Dim objUnityAbbrCollection As CAbbrCollection = New CAbbrCollection()

			' Entries with EditMode 0, 4 or any other value are skipped, so the result can have
			' fewer items than the source.
			For Each objTigrisAbbr As CABUDataInfo In objTigrisAbbrCollection

				' A new target is created on every pass; for a skipped entry it is simply
				' discarded.
				Dim objUnityAbbr As UnityAbbr = New UnityAbbr
				' 短縮データのEditModeを判定し、属性を設定
				Select Case objTigrisAbbr.EditMode
					Case 1, 2, 3
						If IsEnabledComMode(objTigrisAbbr) Then
							' ConvertItem returns the same instance it filled, so that object is
							' what gets added.
							objUnityAbbrCollection.Add(ConvertItem(objTigrisAbbr, objUnityAbbr))
						End If
				End Select
			Next

			Return objUnityAbbrCollection
		End Function
		''' <summary>
		''' コレクション全体を変換する場合に使用する
		''' </summary>
		''' <param name="objTigrisAbbrCollection">【IN】Tigris版宛先コレクション</param>
		''' <param name="objUnityAbbrCollection">【OUT】Unity版宛先コレクション</param>
		''' <param name="intStartIndex">【IN】移行開始インデックス</param>
		''' <returns>処理件数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal objTigrisAbbrCollection As CABUDataCollection, _
											  ByVal objUnityAbbrCollection As CAbbrCollection, _
											  ByVal intStartIndex As Integer) As Integer
			' ループカウンタ
			Dim intLoop As Integer
			' 処理対象件数
			Dim intTargetCount As Integer = 0
			' 処理対象インデックス
			Dim intTargetIndex() As Integer
			' 処理件数
			Dim intMoveCount As Integer = 0

			' This is an alias, not a copy: every conversion below writes into items already held
			' by the caller's collection.
			Dim objTarget As CAbbrCollection = objUnityAbbrCollection

			' 処理対象件数がある場合は、処理を行なう
			If (intStartIndex <= objTarget.Count - 1) Then
				For intLoop = intStartIndex To objTarget.Count - 1
					Select Case objTarget.Item(intLoop).EditFlag
						Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.NotRegistered
							' The index array grows by one for each free slot found; with start 1
							' and free slots at 2 and 4, it becomes {2, 4} and intTargetCount
							' becomes 2.
							ReDim Preserve intTargetIndex(intTargetCount)
							intTargetIndex(intTargetCount) = intLoop
							intTargetCount += 1
					End Select
				Next

				If (intTargetCount > 0) Then
					For Each objTigrisAbbr As CABUDataInfo In objTigrisAbbrCollection
						Select Case objTigrisAbbr.EditMode
							Case 1, 2, 3
								' Once every free slot is used, the rest of the source entries are
								' ignored; 3 eligible entries with 2 slots fill 2 slots and return
								' 2.
								If IsEnabledComMode(objTigrisAbbr) AndAlso intMoveCount < intTargetCount Then
									' Fields that ConvertItem does not assign, such as fax
									' settings for non-G3 modes, keep whatever the reused slot
									' already held.
									ConvertItem(objTigrisAbbr, objTarget.Item(intTargetIndex(intMoveCount)))
									intMoveCount += 1
								End If
						End Select
					Next
				End If
			End If

			MoveCollection = intMoveCount
		End Function

#End Region

#Region "コレクションを構成するオブジェクトの変換関連"
		''' <summary>
		''' Tigris版短縮を移行対象とするかをチェックする
		''' </summary>
		''' <param name="objTigrisAbbr">【IN】Tigris版短縮</param>
		''' <returns>True:移行対象標準処理 False:移行対象外処理</returns>
		''' <remarks></remarks>
		Private Shared Function IsEnabledComMode(ByVal objTigrisAbbr As CABUDataInfo) As Boolean

			' TAN, PRO 両方扱う

			IsEnabledComMode = True
		End Function

		''' <summary>
		''' コレクションを構成するオブジェクトを変換する場合に使用する
		''' </summary>
		''' <param name="objTigrisAbbr">【IN】Tigris版宛先</param>
		''' <returns>Unity版短縮</returns>
		''' <remarks>変換アプリケーションでコレクションを変換する場合に使用する</remarks>
		Public Shared Function ConvertItem(ByVal objTigrisAbbr As CABUDataInfo, ByRef objUnityAbbr As UnityAbbr) As UnityAbbr
			' objItem refers to the caller's object, so each assignment below changes it directly.
			Dim objItem As UnityAbbr = objUnityAbbr

			' 編集フラグ
			Select Case objTigrisAbbr.EditMode
				Case 2
					objItem.EditFlag = CEnumDefine.EEditFlag.Appended
				Case 4
					objItem.EditFlag = CEnumDefine.EEditFlag.Deleted
				Case 1
					objItem.EditFlag = CEnumDefine.EEditFlag.Modified
				Case 0
					objItem.EditFlag = CEnumDefine.EEditFlag.NotRegistered
				Case 3
					objItem.EditFlag = CEnumDefine.EEditFlag.Registered
			End Select

			' 名前
			Select Case objTigrisAbbr.Info.OneTouchType
				' The name comes from TanName or ProName depending on OneTouchType; any other type
				' leaves Name unchanged.
				Case "TAN"
					objItem.Name = objTigrisAbbr.Info.TanName
				Case "PRO"
					objItem.Name = objTigrisAbbr.Info.ProName
			End Select
			' 検索キー
			objItem.SearchKey = GetSearchKeyMultiByte(objTigrisAbbr.Info.SubName)
			' よく使う[TRUE:なし]
			objItem.WellUse = CStr(False)
			' 送信通信設定名(設定しない)
			objItem.EnableCommunicationSetting = ""

			'' 送信設定
			Dim objAddress As CAddressInfo = objItem.SendConfiguration.AddressInfo

			' 通信モード
			Select Case objTigrisAbbr.Info.ComMode
				' Each communication mode sets its own SendMode string and copies only the
				' matching address block from the source.
				Case "PC(Email)" ' メール送信(PC)
					objAddress.SendMode = "Email"
					' TO
					objAddress.EmailMode.ToInfo = objTigrisAbbr.Abbr.SendInfo.EmailToPC.Address
				Case "ScanToFTP" ' Scan To FTP
					objAddress.SendMode = "Ftp"
					' 詳細
					With objAddress.FtpServerMode
						'アドレス
						.Address = objTigrisAbbr.Abbr.SendInfo.ScanToServer.IP_Address
						'フォルダ
						.Folder = objTigrisAbbr.Abbr.SendInfo.ScanToServer.Directory
						'ユーザー名
						.User = objTigrisAbbr.Abbr.SendInfo.ScanToServer.LoginName
						'パスワード
						.Password = objTigrisAbbr.Abbr.SendInfo.ScanToServer.LoginPassWord
						'ポート番号
						.PortNo = objTigrisAbbr.Abbr.SendInfo.ScanToServer.PortNumber
						'プロクシ接続
						Select Case objTigrisAbbr.Abbr.SendInfo.ScanToServer.ProxyUse
							' The source strings "Yes" and "No" become "True" and "False"; any
							' other value leaves the target property as it was. Passive and
							' Anonymous follow the same rule.
							Case "Yes"
								.Proxy = CStr(True)
							Case "No"
								.Proxy = CStr(False)
							Case Else
								'設定しない
						End Select
						'パッシブ
						Select Case objTigrisAbbr.Abbr.SendInfo.ScanToServer.PassiveMode
							Case "Yes"
								.Passive = CStr(True)
							Case "No"
								.Passive = CStr(False)
							Case Else
								'設定しない
						End Select
						'匿名ログイン(anonymous)
						Select Case objTigrisAbbr.Abbr.SendInfo.ScanToServer.Anonymous
							Case "Yes"
								.Anonymous = CStr(True)
							Case "No"
								.Anonymous = CStr(False)
							Case Else
								'設定しない
						End Select
					End With

				' All three G3 variants share the Fax send mode and phone number; the line choice
				' is made in the next Select.
				Case "G3", _
					 "G3-1", _
					 "G3-2"
					objAddress.SendMode = "Fax"
					' 電話番号
					objAddress.FaxMode.PhoneNumber = objTigrisAbbr.Abbr.SendInfo.G3.Phone
				Case "E-mail"
					objAddress.SendMode = "Ifax"
					' TO
					objAddress.IfaxMode.ToInfo = objTigrisAbbr.Abbr.SendInfo.Email.Address
				Case "PC(SMB)"
					objAddress.SendMode = "Smb"
					' ホスト÷パス
					With objAddress.SmbMode
						.Host = objTigrisAbbr.Abbr.SendInfo.PCSMB.IP_HostName
						.Folder = objTigrisAbbr.Abbr.SendInfo.PCSMB.FilePath
						.User = objTigrisAbbr.Abbr.SendInfo.PCSMB.LoginName
						.Password = objTigrisAbbr.Abbr.SendInfo.PCSMB.LoginPassWord
					End With
				' Visual Basic Case blocks do not fall through, so these four modes each leave the
				' send settings untouched.
				Case "ScanToHDD"
				Case "Scanner"
				Case "LAN-FAX"
				Case "IP-Relay"
					' 何もしない
			End Select

			' FaxConfiguration.FaxCommonMode
			Dim objCommon As CFaxCommonMode = objItem.FaxConfiguration.FaxCommonMode

			'通信モード
			Select Case objTigrisAbbr.Info.ComMode
				' G3 and G3-1 both use Line1, while G3-2 uses Line2. ECM and V.34 stay enabled,
				' and the overseas flag is copied; other modes leave the fax common settings
				' unchanged.
				Case "G3"
					objCommon.IsFaxCapability = True
					objCommon.CommLine.CommLine = "Line1"
					objCommon.IsOverseas = objTigrisAbbr.Abbr.SendInfo.G3.InternationalEnabled
					objCommon.IsEcmOFF = False
					objCommon.IsV34ModemOFF = False
				Case "G3-1"
					objCommon.IsFaxCapability = True
					objCommon.CommLine.CommLine = "Line1"
					objCommon.IsOverseas = objTigrisAbbr.Abbr.SendInfo.G3.InternationalEnabled
					objCommon.IsEcmOFF = False
					objCommon.IsV34ModemOFF = False
				Case "G3-2"
					objCommon.IsFaxCapability = True
					objCommon.CommLine.CommLine = "Line2"
					objCommon.IsOverseas = objTigrisAbbr.Abbr.SendInfo.G3.InternationalEnabled
					objCommon.IsEcmOFF = False
					objCommon.IsV34ModemOFF = False
			End Select

			' This is the same instance that was passed in, already modified.
			Return objUnityAbbr
		End Function

		''' <summary>
		''' 検索キーより文字カテゴリ情報を作成する
		''' </summary>
		''' <param name="strName"></param>
		''' <returns></returns>
		''' <remarks>
		''' <para>Abc,Def,Ghi,Jkl,Mno,Pqrs,Tuv,Wxyz,Aa,Ka,Sa,Ta,Na,Ha,Ma,Ya,RaWa 以外はOtherに変換する。</para>
		''' </remarks>
		Private Shared Function GetSearchKeyMultiByte(ByVal strName As String) As String

			' Every branch below assigns the category, so the value is always set before it is
			' returned.
			Dim strCateName As String

			'名前がない場合
			If strName = "" Then
				' In Visual Basic, comparing Nothing with "" gives True, so a Nothing name also
				' returns "Other" here before Substring could fail.
				Return "Other"
			End If

			' Only the first character is examined. Latin letters are grouped like a phone keypad,
			' in both cases; for example, "Sato" starts with S and gives "Pqrs". Half-width
			' katakana are grouped by kana row; for example, "ｶﾞ" starts with ｶ and gives "Ka".
			' Full-width characters and digits fall to "Other".
			Select Case strName.Substring(0, 1)

				Case "a", "b", "c", "A", "B", "C"
					strCateName = "Abc"

				Case "d", "e", "f", "D", "E", "F"
					strCateName = "Def"

				Case "g", "h", "i", "G", "H", "I"
					strCateName = "Ghi"

				Case "j", "k", "l", "J", "K", "L"
					strCateName = "Jkl"

				Case "m", "n", "o", "M", "N", "O"
					strCateName = "Mno"

				Case "p", "q", "r", "s", "P", "Q", "R", "S"
					strCateName = "Pqrs"

				Case "t", "u", "v", "T", "U", "V"
					strCateName = "Tuv"

				Case "w", "x", "y", "z", "W", "X", "Y", "Z"
					strCateName = "Wxyz"

				Case "ｱ", "ｲ", "ｳ", "ｴ", "ｵ"
					strCateName = "Aa"
				Case "ｶ", "ｷ", "ｸ", "ｹ", "ｺ"
					strCateName = "Ka"
				Case "ｻ", "ｼ", "ｽ", "ｾ", "ｿ"
					strCateName = "Sa"
				Case "ﾀ", "ﾁ", "ﾂ", "ﾃ", "ﾄ"
					strCateName = "Ta"
				Case "ﾅ", "ﾆ", "ﾇ", "ﾈ", "ﾉ"
					strCateName = "Na"
				Case "ﾊ", "ﾋ", "ﾌ", "ﾍ", "ﾎ"
					strCateName = "Ha"
				Case "ﾏ", "ﾐ", "ﾑ", "ﾒ", "ﾓ"
					strCateName = "Ma"
				' The Ya row has only three kana, so only three are listed.
				Case "ﾔ", "ﾕ", "ﾖ"
					strCateName = "Ya"
				' The Ra and Wa rows are merged into one category, together with ｦ and ﾝ.
				Case "ﾗ", "ﾘ", "ﾙ", "ﾚ", "ﾛ", "ﾜ", "ｦ", "ﾝ"
					strCateName = "RaWa"
				Case Else
					strCateName = "Other"
			End Select

			Return strCateName
		End Function

#End Region


	End Class
End Namespace
