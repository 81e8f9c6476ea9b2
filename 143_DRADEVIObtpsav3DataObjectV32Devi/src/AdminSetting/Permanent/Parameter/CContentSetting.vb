' Represents one registered content item: a content number used as its key, a registration flag
' kept as "True"/"False" text, a content name, and an edit flag that tracks its state during
' editing. SetDefault resets the data and, when asked, the key. The Is methods sort the edit flag
' into entry, edited and error states, and IsExist combines entry and error. Copy carries all four
' values, but Equals compares only the number, the registration flag and the name.
Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' コンテンツ設定情報クラス
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
	Public Class CContentSetting

#Region "Member"
		''' <summary>
		''' コンテンツ番号 <br/>
		''' [対象項目] 11503
		''' </summary>
		Private myContentNo As String = ""
		''' <summary>
		''' コンテンツ登録の有無<br/>
		''' [対象項目] 11503
		''' </summary>
		Private myEntry As String = CStr(False)
		''' <summary>
		''' コンテンツ名<br/>
		''' [対象項目] 11504
		''' </summary>
		Private myContent As String = ""

		''' <summary>操作中にタブ画面で設定された内容をコントロールメモリに設定する</summary>
		Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered

#End Region

#Region "Property"
		''' <summary>
		'''コンテンツ番号 <br/>
		''' [対象項目] 11503
		''' </summary>
		Public Property ContentNo() As String
			Get
				Return myContentNo
			End Get
			Set(ByVal Value As String)
				myContentNo = Value
			End Set
		End Property

		''' <summary>
		''' コンテンツ登録の有無<br/>
		''' [対象項目] 11503
		''' </summary>
		Public Property Entry() As String
			Get
				Return myEntry
			End Get
			Set(ByVal Value As String)
				myEntry = Value
			End Set
		End Property
		''' <summary>
		''' コンテンツ名<br/>
		''' [対象項目] 11504
		''' </summary>
		Public Property Content() As String
			Get
				Return myContent
			End Get
			Set(ByVal Value As String)
				myContent = Value
			End Set
		End Property

		''' <summary>操作中にタブ画面で設定された内容をコントロールメモリに設定する</summary>
		Public Property EditFlag() As Common.CEnumDefine.EEditFlag
			Get
				Return myEditFlag
			End Get
			Set(ByVal Value As Common.CEnumDefine.EEditFlag)
				myEditFlag = Value
			End Set
		End Property


#End Region

#Region "Constructor"

		Public Sub New()

		End Sub

#End Region

#Region "Method"
		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>自身のコピー</returns>
		''' <remarks></remarks>
		Public Function Copy() As CContentSetting
			Dim Info As New CContentSetting
			With Info
				.ContentNo = Me.ContentNo
				.Entry = Me.Entry
				.Content = Me.Content
				.EditFlag = Me.EditFlag
			End With
			Return Info

		End Function

		''' <summary>
		''' 等しいかどうか比較する
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>等しいかどうか</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CContentSetting) As Boolean
			' EditFlag is left out of the comparison, so two items that differ only in edit state
			' are equal; Info and its strings must be non-Nothing.
			Dim Info As CContentSetting = objInfo

			If ContentNo.Equals(Info.ContentNo) = False Then Return False
			If Entry.Equals(Info.Entry) = False Then Return False
			If Content.Equals(Info.Content) = False Then Return False

			Return True

		End Function

		''' <summary>
		''' デフォルト値設定
		''' </summary>
		''' <param name="_DoInit"></param>
		''' <remarks></remarks>
		Public Sub SetDefault(ByVal _DoInit As Boolean)
			' With _DoInit False the key and edit flag are kept and only the registration flag and
			' name are reset; for example, an item numbered "5" stays "5" with Entry "False" and
			' an empty name.
			If _DoInit = True Then
				'キーが一致する必要があるので初期化
				myContentNo = ""
				myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
			End If
			myEntry = CStr(False)
			myContent = ""
		End Sub

		''' <summary>
		''' コンテンツ番号が指定のデフォルト番号と一致するか
		''' </summary>
		''' <returns>True: デフォルト値　False:デフォルト値ではない</returns>
		''' <remarks></remarks>
		Overloads Function IsDefault(ByVal strDefaultNo As String) As Boolean
			' Both values must pass IsNumeric before CInt is applied; for example, "007" and "7"
			' both convert to 7 and match, while an empty content number returns False.
			If IsNumeric(myContentNo) = False Then
				Return False
			End If
			If IsNumeric(strDefaultNo) = False Then
				Return False
			End If
			' A numeric string outside the Integer range passes IsNumeric but makes CInt throw
			' OverflowException.
			If CInt(myContentNo) = CInt(strDefaultNo) Then
				Return True
			End If
			Return False
		End Function


		''' <summary>
		''' エントリー可能なフラグであるかを返して下さい
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsEntryByFlag() As Boolean
			' Modified, Appended and Registered count as an entry; Deleted, NotRegistered (the
			' default) and every other flag do not.
			Select Case myEditFlag
				Case Common.CEnumDefine.EEditFlag.Modified, _
					 Common.CEnumDefine.EEditFlag.Appended, _
				Common.CEnumDefine.EEditFlag.Registered
					Return True
				Case Common.CEnumDefine.EEditFlag.Deleted
					Return False
				Case Else
					Return False
			End Select
		End Function
		''' <summary>
		''' 変更可能なフラグであるかを返して下さい
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsEdited() As Boolean
			' Unlike IsEntryByFlag, this counts Deleted and does not count Registered, so a
			' registered but untouched item is not edited.
			Select Case myEditFlag
				Case Common.CEnumDefine.EEditFlag.Modified, _
					 Common.CEnumDefine.EEditFlag.Appended, _
					  Common.CEnumDefine.EEditFlag.Deleted
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' エラー表示に必要な項目を返します
		''' </summary>
		''' <returns>エラー表示が必要な時に返します</returns>
		''' <remarks></remarks>
		Public Function IsError() As Boolean
			' Only the two error flags, OnError and OnErrorDuplicate, give True.
			Select Case myEditFlag
				Case Common.CEnumDefine.EEditFlag.OnError, _
					 Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' そのデータが存在する場合はTrue
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsExist() As Boolean
			' Or evaluates both calls. The result is True when the flag is an entry flag or an
			' error flag, so a Deleted item or one with the default flag does not exist.
			Return IsEntryByFlag() Or IsError()
		End Function

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsEntry() As Boolean
			Get
				' Reads Entry with CBool, so the default "False" gives False, and text that is not
				' Boolean makes CBool throw InvalidCastException.
				Return CBool(Entry)
			End Get
			Set(ByVal Value As Boolean)
				Entry = CStr(Value)
			End Set
		End Property

		''' <summary>
		''' コンテンツ名をゼロクリアする
		''' </summary>
		''' <remarks></remarks>
		Public Sub ClearData()
			' Only the name is cleared; the number, registration flag and edit flag keep their
			' values.
			Content = ""
		End Sub

#End Region

	End Class

End Namespace
