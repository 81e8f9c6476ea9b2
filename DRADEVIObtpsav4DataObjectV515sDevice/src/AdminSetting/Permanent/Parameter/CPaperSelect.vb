Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' Paper Select 用紙選択クラスです.
	''' </summary>
	''' <remarks></remarks>
	Public Class CPaperSelect
        ''' <summary>
        ''' 用紙種類設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal value As String)
				myType = value
			End Set
		End Property
		''' <summary>
		''' Type and SizeCode default to empty text. No list of allowed codes is checked here.
		''' </summary>
		Private myType As String = ""

		''' <summary>
		''' 用紙サイズを設定/取得で使用します.(SizeCode)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SizeCode() As String
			Get
				Return mySizeCode
			End Get
			Set(ByVal value As String)
				mySizeCode = value
			End Set
		End Property
		Private mySizeCode As String = ""

		''' <summary>
		''' オブジェクトの内容をコピーするメソッド
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CPaperSelect
			Dim obj As New CPaperSelect

			With obj
				.Type = Me.Type
				.SizeCode = Me.SizeCode
			End With

			Return obj
		End Function

		''' <summary>
		''' オブジェクトの内容を比較するメソッド
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CPaperSelect) As Boolean
			With objInfo
				' Both values are compared as ordinal text. objInfo must not be Nothing.
				If Not Me.Type.Equals(.Type) Then
					Return False
				End If

				If Not Me.SizeCode.Equals(.SizeCode) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
