' Carries the data of one registered box: identifiers, box and communication passwords, search
' key, server linkage On/Off strings, nested common and creator objects, and an EditFlag for its
' registration state. The XmlIgnore Boolean properties wrap the On/Off strings, which are what get
' serialized. Copy and Equals cover the same fields in the same order and neither touches
' EditFlag. A shared list of column names, filled once by the shared constructor, drives
' GetPackageHeader. GetPackageDataRecord emits values in that same column order.
Option Strict On

Imports System.Text
Imports System.Collections.Specialized
Imports System.Xml.Serialization

Namespace Box
	''' <summary>
	''' 登録ボックス基本情報
	''' </summary>
	''' <remarks></remarks>
    <XmlType(TypeName:="BoxInfo")> _
	Public Class CBoxInfo


        ''' <summary>動作オン</summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>動作オフ</summary>
        Public Const COMMON_OFF As String = "Off"

        ' パッケージフォーマット最適化
        ''' <summary>パッケージデータ定義</summary>
        ''' <remarks>処理で必須、入力データ及び出力データに共通して存在するデータ</remarks>
        Private Shared m_PackageDataName As New StringCollection

        ''' <summary>ボックスIDf</summary>
        Private myBoxID As String = ""

		''' <summary>
		''' ボックスID, 
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BoxID() As String
			Get
				' Defaults to an empty string and becomes the first column of the package record.
				Return myBoxID
			End Get
			Set(ByVal Value As String)
				myBoxID = Value
			End Set
		End Property

        ''' <summary>ボックス名</summary>
        Private myName As String = ""


        ''' <summary>
		''' ボックス名
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Name() As String
			Get
                Return myName
			End Get
			Set(ByVal Value As String)
                ' Independent of ComInf.BoxName: each is copied and compared separately, and only
                ' this one is written to the package record.
                myName = Value
			End Set
		End Property

		''' <summary>ボックス共通情報</summary>
		Private myComInf As New CCommonBoxInf

		''' <summary>
		''' ボックス共通情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ComInf() As CCommonBoxInf
			Get
				Return myComInf
			End Get
			Set(ByVal Value As CCommonBoxInf)
				' The reference is kept as given; Copy swaps in ComInf.Copy, and a Nothing here
				' makes Copy and Equals throw.
				myComInf = Value
			End Set
		End Property

		''' <summary>ボックスパスワード</summary>
		Private myPassword As String = ""

		''' <summary>
		''' ボックスパスワード
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Password() As String
			Get
				' Appears unaltered in the seventh package column.
				Return myPassword
			End Get
			Set(ByVal Value As String)
				myPassword = Value
			End Set
		End Property

		''' <summary>検索キー</summary>
		Private mySearchKey As String = "Other"

		''' <summary>
		''' 検索キー
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SearchKey() As String
			Get
				' Defaults to "Other", so even a new box has a value for the eighth package
				' column.
				Return mySearchKey
			End Get
			Set(ByVal Value As String)
				mySearchKey = Value
			End Set
		End Property

        ''' <summary>既定値使用</summary>
        Private myWellUse As String = "False"

        ''' <summary>
        ''' 既定値を使用する（名前登録時）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WellUse() As String
            Get
                ' Held as text with default "False"; Equals compares it ordinally, so "false"
                ' would differ from "False".
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

		''' <summary>通信パスワード</summary>
		Private myCommunicationPassword As String = ""

		''' <summary>
		''' 通信パスワード
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CommunicationPassword() As String
			Get
				Return myCommunicationPassword
			End Get
			Set(ByVal Value As String)
				myCommunicationPassword = Value
			End Set
		End Property

		''' <summary>自動削除セット時間</summary>
		Private myLifeTime As String = "0"

        ''' <summary>
        ''' Lifetime
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LifeTime() As String
            Get
                ' Defaults to "0"; the package record's two lifetime columns stay empty regardless
                ' of this value.
                Return myLifeTime
            End Get
            Set(ByVal value As String)
                myLifeTime = value
            End Set
        End Property

		''' <summary>登録者情報</summary>
		Private myCreateInf As New CCreateInf
		''' <summary>
		''' 登録者情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CreateInf() As CCreateInf
			Get
				Return myCreateInf
			End Get
			Set(ByVal Value As CCreateInf)
				' The reference is stored as is; GetPackageDataRecord reads UserName through it,
				' so a Nothing CreateInf makes that call throw.
				myCreateInf = Value
			End Set
		End Property

		''' <summary>ボックスパスワード新設入力チェックフラグ</summary>
		Private myValidPassword As String = ""

        ''' <summary>
		''' ボックスパスワード新設入力チェックフラグ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ValidPassword() As String
			Get
				Return myValidPassword
			End Get
			Set(ByVal Value As String)
				myValidPassword = Value
			End Set
		End Property

		''' <summary>ファイル数</summary>
		Private myNumberOfFile As String = ""
        ''' <summary>
		''' ファイル数
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property NumberOfFile() As String
			Get
				Return myNumberOfFile
			End Get
			Set(ByVal Value As String)
				myNumberOfFile = Value
			End Set
		End Property

		''' <summary>サーバー名</summary>
		Private myServerName As String = ""

		''' <summary>
		''' サーバー名
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ServerName() As String
			Get
                Return myServerName
			End Get
			Set(ByVal Value As String)
                myServerName = Value
			End Set
		End Property

		''' <summary>トラックID</summary>
        Private myTrackID As String = ""

		''' <summary>
		''' トラックID
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property TrackID() As String
			Get
				Return myTrackID
			End Get
			Set(ByVal Value As String)
				myTrackID = Value
			End Set
		End Property


		''' <summary>編集フラグ</summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered

		''' <summary>
		''' 編集フラグ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
			Get
				' A new box starts at NotRegistered, where every status method (IsEntry, IsEdited,
				' IsError, IsExist, IsDeleted) returns False.
				Return myEditFlag
			End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
				myEditFlag = Value
			End Set
		End Property

        ''' <summary>Server連携設定（Auto. Gen.Format.Conv）</summary>
        ''' <remarks></remarks>
        Private myGenFormatAutoCnv As String = COMMON_OFF

        ''' <summary>
        ''' Server連携設定（Auto. Gen.Format.Conv）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GenFormatAutoCnv() As String
            Get
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal Value As String)
                ' No validation on set; IsGenFormatAutoCnv treats only the exact text "On" as
                ' True.
                myGenFormatAutoCnv = Value
            End Set
        End Property

        ''' <summary>Server連携設定(SMB Encryption)</summary>
        ''' <remarks></remarks>
        Private mySmbEncryption As String = COMMON_OFF

        ''' <summary>
        ''' Server連携設定(SMB Encryption)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SmbEncryption() As String
            Get
                Return mySmbEncryption
            End Get
            Set(ByVal Value As String)
                ' As with GenFormatAutoCnv, only the exact text "On" makes IsSmbEncryption return
                ' True.
                mySmbEncryption = Value
            End Set
        End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' 規定値
		End Sub

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CBoxInfo
			Dim objTmp As CBoxInfo = Nothing
			' The new instance holds every default, including EditFlag NotRegistered. Nothing
			' below sets EditFlag, so a copy never inherits the source's edit state.
			objTmp = New CBoxInfo()
			objTmp.BoxID = BoxID
            objTmp.Name = Name
			' The two nested objects are duplicated through their own Copy so the copy owns them;
			' plain strings are immutable and are assigned directly.
			objTmp.ComInf = ComInf.Copy
			objTmp.Password = Password
			objTmp.SearchKey = SearchKey
            objTmp.WellUse = WellUse
			objTmp.CommunicationPassword = CommunicationPassword
                objTmp.LifeTime = LifeTime
			objTmp.CreateInf = CreateInf.Copy
			objTmp.ValidPassword = ValidPassword
			objTmp.NumberOfFile = NumberOfFile
			objTmp.ServerName = ServerName
			objTmp.TrackID = TrackID
            objTmp.GenFormatAutoCnv = GenFormatAutoCnv
            objTmp.SmbEncryption = SmbEncryption
			Return objTmp
		End Function

		''' <summary>
		''' 等値比較メソッド
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>等しければtrue</returns>
		Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean

			' Same field order as Copy, stopping at the first mismatch. Neither objInfo nor this
			' side's strings are checked for Nothing, so either case throws.
			With objInfo
				' Ordinal, case-sensitive string comparison.
				If Me.BoxID.Equals(.BoxID) = False Then
					Return False
				End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
				' Checks BoxName, then the attribute's Category, BoxType and Attribute.
				If Me.ComInf.Equals(.ComInf) = False Then
					Return False
				End If
				If Me.Password.Equals(.Password) = False Then
					Return False
				End If
				If Me.SearchKey.Equals(.SearchKey) = False Then
					Return False
				End If
                If Me.WellUse.Equals(.WellUse) = False Then
                    Return False
                End If
				If Me.CommunicationPassword.Equals(.CommunicationPassword) = False Then
					Return False
				End If
                If Me.LifeTime.Equals(.LifeTime) = False Then
                    Return False
                End If
				' Checks UserName, CreatorName, then Time.
				If Me.CreateInf.Equals(.CreateInf) = False Then
					Return False
				End If
				If Me.ValidPassword.Equals(.ValidPassword) = False Then
					Return False
				End If
				If Me.NumberOfFile.Equals(.NumberOfFile) = False Then
					Return False
				End If
                If Me.ServerName.Equals(.ServerName) = False Then
                    Return False
                End If
				If Me.TrackID.Equals(.TrackID) = False Then
					Return False
				End If
                If Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv) = False Then
                    Return False
                End If
                If Me.SmbEncryption.Equals(.SmbEncryption) = False Then
                    Return False
                End If
			End With

			' All fifteen compared fields matched; because EditFlag is not among them, equal boxes
			' may still differ in edit state.
			Return True
		End Function

		' パッケージフォーマット最適化
		Shared Sub New()
			'入力データ及び出力データに共通して存在するデータ
			m_PackageDataName.Add("BoxInfoBoxID")						'BOX ID
			' These Adds set the header's column order, which GetPackageDataRecord mirrors value
			' by value, so adding, removing or moving a name here needs the same change there. The
			' shared constructor runs once before the type is first used, so the ten names are in
			' place before either method runs.
			m_PackageDataName.Add("BoxOwnerUserName")					'作成者
			m_PackageDataName.Add("BoxOwnerServerIndex")				'作成者サーバ名称（サーバ名称指定時のサーバ名称）
			m_PackageDataName.Add("BoxOwnerDirectServerName")			'作成者サーバ名称（ダイレクト指定時のサーバ名称）
            m_PackageDataName.Add("CreateConditionAuto")                'ユーザ設定時のサーバ接続認証 ON/OFF
			m_PackageDataName.Add("BoxInfoBoxName")						'BOX名称
			m_PackageDataName.Add("BoxInfoBoxPassword")					'パスワード
			m_PackageDataName.Add("BoxInfoSearchKey")					'検索キー

			m_PackageDataName.Add("BoxInfoLifeTime")					'自動削除セット時間
			m_PackageDataName.Add("BoxInfoLifeTimeMinute")				'自動削除セット時間（分）
		End Sub

        ' パッケージフォーマット最適化
        Public Shared Function GetPackageHeader() As String
            ' Produces the header row: the first nine names each followed by a tab, then the tenth
            ' with nothing after it, from BoxInfoBoxID through BoxInfoLifeTimeMinute.
            Dim ret As New StringBuilder

            For i As Integer = 0 To m_PackageDataName.Count - 2
                ret.Append(m_PackageDataName(i) + vbTab)
            Next i

            ' The last name goes on without a tab; an empty list would make this index -1 and
            ' throw, but the shared constructor always leaves ten names.
            ret.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return ret.ToString
        End Function

        ' パッケージフォーマット最適化
        Public Function GetPackageDataRecord() As String

            ' One data row in header order. Every value, the last included, is followed by a tab,
            ' so the row carries a trailing tab the header lacks.
            Dim ret As New StringBuilder

            ret.Append(BoxID + vbTab)
            ' Of CreateInf, only UserName reaches the record.
            ret.Append(CreateInf.UserName + vbTab)
            ' The two owner server name columns are always blank.
            ret.Append(vbTab)                       '作成者サーバ名称（サーバ名称指定時のサーバ名称）
            ret.Append(vbTab)                       '作成者サーバ名称（ダイレクト指定時のサーバ名称）
            ' The CreateConditionAuto column is always "True" via Boolean.TrueString, independent
            ' of any field.
            ret.Append(Boolean.TrueString + vbTab)
            ret.Append(Name + vbTab)
            ret.Append(Password + vbTab)
            ret.Append(SearchKey + vbTab)
            ' Both lifetime columns are blank. Example: BoxID "7", UserName "a", Name "b", an
            ' empty Password and the default SearchKey produce 7, a, blank, blank, True, b, blank,
            ' Other, blank, blank, each followed by a tab.
            ret.Append(vbTab)                       '自動削除セット時間
            ret.Append(vbTab)                       '自動削除セット時間（分）


            Return ret.ToString
        End Function

		''' <summary>
		''' エントリー状態判定
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsEntry() As Boolean
			' Entered means Registered, NewEntried, DelteEntired or Edited; NotRegistered,
			' Deleted, EntryError and DeleteError are not.
			Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.NewEntried, Common.CEnumDefine.EEditFlag.DelteEntired, Common.CEnumDefine.EEditFlag.Edited
					Return True
                Case Common.CEnumDefine.EEditFlag.NotRegistered, Common.CEnumDefine.EEditFlag.Deleted, Common.CEnumDefine.EEditFlag.EntryError, Common.CEnumDefine.EEditFlag.DeleteError
					Return False
			End Select
			' Only a value outside both Case lists falls through to here and counts as not
			' entered.
			Return False
		End Function

		''' <summary>
		''' 編集済み判定
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsEdited() As Boolean
			' A Registered box with no changes is entered but not edited; only NewEntried,
			' DelteEntired and Edited return True.
			Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.NewEntried, Common.CEnumDefine.EEditFlag.DelteEntired, Common.CEnumDefine.EEditFlag.Edited
					Return True
                Case Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.NotRegistered, Common.CEnumDefine.EEditFlag.Deleted, Common.CEnumDefine.EEditFlag.EntryError, Common.CEnumDefine.EEditFlag.DeleteError
					Return False
			End Select
			Return False
		End Function

		''' <summary>
		''' エラー判定
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsError() As Boolean
			' The two error states are the only True cases, and IsEntry treats both as not
			' entered.
			Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.EntryError, Common.CEnumDefine.EEditFlag.DeleteError
					Return True
                Case Common.CEnumDefine.EEditFlag.NotRegistered, Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.NewEntried, Common.CEnumDefine.EEditFlag.DelteEntired, Common.CEnumDefine.EEditFlag.Edited, Common.CEnumDefine.EEditFlag.Deleted
					Return False
			End Select
			Return False
		End Function

		''' <summary>
		''' ボックスが存在している
		''' </summary>
		''' <returns>存在ならTrue</returns>
		''' <remarks></remarks>
		Public Function IsExist() As Boolean
            ' Both sides are always evaluated. Among the listed states only NotRegistered and
            ' Deleted give False. Example: DeleteError makes IsEntry False and IsError True, so
            ' IsExist is True.
            Return IsEntry() Or IsError()
		End Function

		''' <summary>
		''' ボックスが存在していない
		''' </summary>
		''' <returns>存在!ならTrue</returns>
		''' <remarks></remarks>
		Public Function IsDeleted() As Boolean
			' True for Deleted alone; a NotRegistered box is therefore neither deleted nor
			' existing.
			Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Deleted
					Return True
                Case Common.CEnumDefine.EEditFlag.Registered, Common.CEnumDefine.EEditFlag.NewEntried, Common.CEnumDefine.EEditFlag.DelteEntired, Common.CEnumDefine.EEditFlag.Edited, Common.CEnumDefine.EEditFlag.NotRegistered, Common.CEnumDefine.EEditFlag.EntryError, Common.CEnumDefine.EEditFlag.DeleteError
					Return False
			End Select
			Return False
		End Function

		'' ジェネリックフォーマットの自動変換
        ''' <summary>
        ''' 自動変換実行フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsGenFormatAutoCnv() As Boolean
			Get
                ' Reading has a side effect: a Nothing or empty field is overwritten with "Off",
                ' which GenFormatAutoCnv and Equals will then see.
                If String.IsNullOrEmpty(myGenFormatAutoCnv) = True Then
                    myGenFormatAutoCnv = COMMON_OFF
                End If
				' Exact match only; any other text, including "on", reads as False.
				If myGenFormatAutoCnv.Equals(COMMON_ON) = True Then
					Return True
                Else
                    Return False
                End If
			End Get
			Set(ByVal Value As Boolean)
				' Only "On" or "Off" is written, so the getter returns whatever was last set here.
				If Value = True Then
                    myGenFormatAutoCnv = COMMON_ON
                Else
                    myGenFormatAutoCnv = COMMON_OFF
                End If
			End Set
		End Property

        ''' <summary>
        ''' SMB通信の暗号化
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSmbEncryption() As Boolean
            Get
                ' Reading normalizes a Nothing or empty field to "Off", as in IsGenFormatAutoCnv.
                If String.IsNullOrEmpty(mySmbEncryption) = True Then
                    mySmbEncryption = COMMON_OFF
                End If
                If mySmbEncryption.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Not serialized itself because of XmlIgnore; the SmbEncryption string it sets
                ' carries the value.
                If Value = True Then
                    mySmbEncryption = COMMON_ON
                Else
                    mySmbEncryption = COMMON_OFF
                End If
            End Set
        End Property

	End Class
End Namespace
