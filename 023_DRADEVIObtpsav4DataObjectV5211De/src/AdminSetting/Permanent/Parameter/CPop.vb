Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' POPクラスです
	''' </summary>
	''' <remarks></remarks>
	Public Class CPop


        ''' <summary>
        ''' POPサーバーアドレス設定/取得で使用します.(IP or DNS)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property Address() As String
			Get
				Return myAddress
			End Get
			Set(ByVal value As String)
				myAddress = value
			End Set
		End Property
		''' <summary>
		''' Address takes an IP address or DNS name as text. No format check is done.
		''' </summary>
		Private myAddress As String = ""

		''' <summary>
		''' ServerType設定/取得で使用します.(POP or Secure POP)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ServerType() As String
			Get
				Return myServerType
			End Get
			Set(ByVal value As String)
				myServerType = value
			End Set
		End Property
		Private myServerType As String = ""

		''' <summary>
		''' Port設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Port() As String
			Get
				Return myPort
			End Get
			Set(ByVal value As String)
				myPort = value
			End Set
		End Property
		''' <summary>
		''' Port, Interval and Timeout are numbers kept as text, with no parse or range check. "1"
		''' and "01" therefore compare unequal.
		''' </summary>
		Private myPort As String = ""

		''' <summary>
		''' 名前設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Name() As String
			Get
				Return myName
			End Get
			Set(ByVal value As String)
				myName = value
			End Set
		End Property
		Private myName As String = ""

		''' <summary>
		''' パスワード設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Password() As String
			Get
				Return myPassword
			End Get
			Set(ByVal value As String)
				myPassword = value
			End Set
		End Property
		''' <summary>
		''' Password is a public read/write property, so XmlSerializer writes it, and Copy and
		''' Equals include it.
		''' </summary>
		Private myPassword As String = ""

		''' <summary>
		''' 自動ポーリング設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AutoInfo() As String
			Get
				Return myAuto
			End Get
			Set(ByVal value As String)
				' The XML element is named AutoInfo after the property, not after the field
				' myAuto.
				myAuto = value
			End Set
		End Property
		Private myAuto As String = ""

		''' <summary>
		''' Interval設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Interval() As String
			Get
				Return myInterval
			End Get
			Set(ByVal value As String)
				myInterval = value
			End Set
		End Property
		Private myInterval As String = ""

		''' <summary>
		''' Timeout設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Timeout() As String
			Get
				Return myTimeout
			End Get
			Set(ByVal value As String)
				myTimeout = value
			End Set
		End Property
		Private myTimeout As String = ""

		''' <summary>
		''' オブジェクトの内容をコピーするメソッド
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CPop
			Dim obj As New CPop

			With obj
				.Address = Me.Address
				.ServerType = Me.ServerType
				.Port = Me.Port
				.Name = Me.Name
				.Password = Me.Password
				.AutoInfo = Me.AutoInfo
				.Interval = Me.Interval
				.Timeout = Me.Timeout
			End With

			Return obj
		End Function

		''' <summary>
		''' オブジェクトの内容を比較するメソッド
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CPop) As Boolean
			With objInfo
				' Eight fields are checked in order, and the first mismatch returns False. objInfo
				' and each field must not be Nothing.
				If Not Me.Address.Equals(.Address) Then
					Return False
				End If

				If Not Me.ServerType.Equals(.ServerType) Then
					Return False
				End If

				If Not Me.Port.Equals(.Port) Then
					Return False
				End If

				If Not Me.Name.Equals(.Name) Then
					Return False
				End If

				If Not Me.Password.Equals(.Password) Then
					Return False
				End If

				If Not Me.AutoInfo.Equals(.AutoInfo) Then
					Return False
				End If

				If Not Me.Interval.Equals(.Interval) Then
					Return False
				End If

				If Not Me.Timeout.Equals(.Timeout) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
