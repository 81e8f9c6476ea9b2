Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' Overtimeクラスです. （アイドリング）
	''' </summary>
	''' <remarks></remarks>
	Public Class COverTime

        ''' <summary>
        ''' 使用する／使用しないの設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property
		''' <summary>
		''' Enable holds "True"/"False" text, which IsEnable reads and writes as a Boolean.
		''' </summary>
		Private myEnable As String = "False"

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
        ''' Password is a public read/write property, so XmlSerializer writes it with the other
        ''' fields, and Copy and Equals include it.
        ''' </summary>
        Private myPassword As String = ""

        ''' <summary>
        ''' パスワード使用時の使用する／使用しないの設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Boolean False converts to the text "False", which matches the Enable default.
        ''' </summary>
        Private myPasswordEnable As String = False

        ''' <summary>
        ''' オブジェクトの内容をコピーするメソッド
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COverTime
            Dim obj As New COverTime

            With obj
                .Enable = Me.Enable
                .Password = Me.Password
                .PasswordEnable = Me.PasswordEnable
            End With

            Return obj
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較するメソッド
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COverTime) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If

                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 表示状態を設定するプロパティ(Enable) 設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Uses VB Boolean conversion of the text. "True"/"False" in any case or numeric
				' text work, while other text such as empty or "On" throws InvalidCastException.
				Return myEnable
			End Get
			Set(ByVal value As Boolean)
				' Stores "True" or "False". This property is XmlIgnore, so only Enable reaches the
				' XML.
				myEnable = value
			End Set
		End Property

        ''' <summary>
        ''' 表示状態を設定するプロパティ(PasswordEnable) 設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
		Public Property IsPasswordEnable() As Boolean
			Get
				' Same conversion as IsEnable, so empty or non-Boolean text in PasswordEnable
				' throws here.
				Return myPasswordEnable
			End Get
			Set(ByVal value As Boolean)
				myPasswordEnable = value
			End Set
		End Property
	End Class
End Namespace
