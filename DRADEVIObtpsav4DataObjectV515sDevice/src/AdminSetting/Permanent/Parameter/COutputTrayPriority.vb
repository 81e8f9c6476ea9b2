Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' 出力(排出ビン優先使用設定)設定クラスです. 
	''' Output:PrintTray Priority
	''' </summary>
	''' <remarks></remarks>
	Public Class COutputTrayPriority

        ''' <summary>
        ''' コピー使用時の優先排出ビン(ソート)設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property CopyInfo() As String
			Get
				' XmlSerializer names the element after the property, CopyInfo, not after the
				' field myCopy.
				Return myCopy
			End Get
			Set(ByVal value As String)
				myCopy = value
			End Set
		End Property
		''' <summary>
		''' All four tray values default to empty text rather than Nothing, so Equals can call into
		''' them on a fresh instance.
		''' </summary>
		Private myCopy As String = ""

        ''' <summary>
        ''' 印刷使用時の優先排出ビン(ソート)設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property Print() As String
			Get
				Return myPrint
			End Get
			Set(ByVal value As String)
				myPrint = value
			End Set
		End Property
		Private myPrint As String = ""

		''' <summary>
		''' FAX使用時の優先排出ビン(ソート)設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Fax() As String
			Get
				Return myFax
			End Get
			Set(ByVal value As String)
				myFax = value
			End Set
		End Property
		Private myFax As String = ""

		''' <summary>
		''' プリントリスト使用時の優先排出ビン(ソート)設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PrintList() As String
			Get
				Return myPrintList
			End Get
			Set(ByVal value As String)
				myPrintList = value
			End Set
		End Property
		Private myPrintList As String = ""


		''' <summary>
		''' オブジェクトの内容をコピーするメソッド
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As COutputTrayPriority
			Dim obj As New COutputTrayPriority

			With obj
				.CopyInfo = Me.CopyInfo
				.Print = Me.Print
				.Fax = Me.Fax
				.PrintList = Me.PrintList
			End With

			Return obj
		End Function

		''' <summary>
		''' オブジェクトの内容を比較するメソッド
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As COutputTrayPriority) As Boolean
			With objInfo
				' Fields are checked in order as ordinal text, and the first mismatch returns
				' False. objInfo must not be Nothing.
				If Not Me.CopyInfo.Equals(.CopyInfo) Then
					Return False
				End If

				If Not Me.Print.Equals(.Print) Then
					Return False
				End If

				If Not Me.Fax.Equals(.Fax) Then
					Return False
				End If

				If Not Me.PrintList.Equals(.PrintList) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
