Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' OpenAPIアプリ情報クラスです.
	''' 
	''' 
	''' </summary>
	''' <remarks></remarks>
	Public Class COpenapiApp
		''' <summary>
		''' アイコン登録 新規 or 更新で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property IconRegistration() As String
			Get
				Return myIconRegistration
			End Get
			Set(ByVal value As String)
				myIconRegistration = value
			End Set
		End Property
		''' <summary>
		''' Stored as "On"/"Off" text and defaults to Off. XmlSerializer sets a property only when
		''' its element is present, so a missing element also leaves Off.
		''' </summary>
		Private myIconRegistration As String = COMMON_OFF

		''' <summary>
		''' アプリケーションリスト名称 新規 or 更新で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AppListName() As String
			Get
				Return myAppListName
			End Get
			Set(ByVal value As String)
				myAppListName = value
			End Set
		End Property
		Private myAppListName As String = "APP"

        ''' <summary>
        ''' アイコンデータ(Base64形式) 新規 or 更新で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IconData() As String
            Get
                Return myIconData
            End Get
            Set(ByVal value As String)
                myIconData = value
            End Set
        End Property
        ''' <summary>
        ''' IconData is XmlIgnore, so an XML round trip drops it. Copy and Equals still include it.
        ''' </summary>
        Private myIconData As String = ""
        ''' <summary>
		''' オブジェクトの内容をコピーするメソッド
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As COpenapiApp
			Dim obj As New COpenapiApp

			With obj
				.IconRegistration = Me.IconRegistration
				.AppListName = Me.AppListName
				.IconData = Me.IconData
			End With

			Return obj
		End Function

		''' <summary>
		''' オブジェクトの内容を比較するメソッド
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As COpenapiApp) As Boolean
			' objInfo and every compared property must not be Nothing. The comparison is ordinal
			' and case-sensitive, so "on" does not equal "On".
			With objInfo
				If Not Me.IconRegistration.Equals(.IconRegistration) Then
					Return False
				End If

				If Not Me.AppListName.Equals(.AppListName) Then
					Return False
				End If

                If Not Me.IconData.Equals(.IconData) Then
                    Return False
                End If
			End With
			Return True
		End Function

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

		''' <summary>
		''' IconRegistration使用時のプロパティ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
		Public Property IsIconRegistration() As Boolean
			Get
				' Only the exact text "On" reads as True, and "Off", empty or any other spelling
				' reads as False. A Nothing value throws here.
				If Me.myIconRegistration.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				' The setter always writes one of the two constants, whatever text was stored
				' before.
				If Value Then
					myIconRegistration = COMMON_ON
				Else
					myIconRegistration = COMMON_OFF
				End If
			End Set
		End Property
	End Class
End Namespace
