Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' PCL設定クラスです
	''' </summary>
	''' <remarks></remarks>
	Public Class CPclSetting

        ''' <summary>
        ''' Line Per Page設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property LinePerPage() As String
			Get
				Return myLinePerPage
			End Get
			Set(ByVal value As String)
				myLinePerPage = value
			End Set
		End Property
		''' <summary>
		''' Text values default to empty. LinePerPage is not parsed or range-checked here.
		''' </summary>
		Private myLinePerPage As String = ""

		''' <summary>
		''' Wide A4 設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property WideA4() As String
			Get
				Return myWideA4
			End Get
			Set(ByVal value As String)
				myWideA4 = value
			End Set
		End Property
		Private myWideA4 As String = ""

		''' <summary>
		''' PCLフォントクラス設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Font() As CPclFont
			Get
				Return myFont
			End Get
			Set(ByVal value As CPclFont)
				myFont = value
			End Set
		End Property
		''' <summary>
		''' Font starts as an empty CPclFont so Copy and Equals can call into it. Setting it to
		''' Nothing makes both throw.
		''' </summary>
		Private myFont As New CPclFont

		''' <summary>
		''' CR LF Mapping設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CrLfMapping() As String
			Get
				Return myCrLfMapping
			End Get
			Set(ByVal value As String)
				myCrLfMapping = value
			End Set
		End Property
		Private myCrLfMapping As String = ""

		''' <summary>
		''' Download Font設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property FontSource() As String
			Get
				Return myFontSource
			End Get
			Set(ByVal value As String)
				myFontSource = value
			End Set
		End Property
		Private myFontSource As String = ""

		''' <summary>
		''' PCL Error Print設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PclErrorPrint() As String
			Get
				Return myPclErrorPrint
			End Get
			Set(ByVal value As String)
				myPclErrorPrint = value
			End Set
		End Property
		Private myPclErrorPrint As String = ""

		''' <summary>
		''' オブジェクトの内容をコピーするメソッド
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CPclSetting
			Dim obj As New CPclSetting

			With obj
				.LinePerPage = Me.LinePerPage
				.WideA4 = Me.WideA4
				' Font is copied, not shared, so edits to the copy's font leave this object's font
				' unchanged.
				.Font = Me.Font.Copy
				.CrLfMapping = Me.CrLfMapping
				.FontSource = Me.FontSource
				.PclErrorPrint = Me.PclErrorPrint
			End With

			Return obj
		End Function

		''' <summary>
		''' オブジェクトの内容を比較するメソッド
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CPclSetting) As Boolean
			With objInfo
				If Not Me.LinePerPage.Equals(.LinePerPage) Then
					Return False
				End If

				If Not Me.WideA4.Equals(.WideA4) Then
					Return False
				End If

				' Delegates to CPclFont.Equals, which checks all seven font values in order.
				If Not Me.Font.Equals(.Font) Then
					Return False
				End If

				If Not Me.CrLfMapping.Equals(.CrLfMapping) Then
					Return False
				End If

				If Not Me.FontSource.Equals(.FontSource) Then
					Return False
				End If

				If Not Me.PclErrorPrint.Equals(.PclErrorPrint) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
