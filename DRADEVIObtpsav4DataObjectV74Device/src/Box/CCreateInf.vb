' Records who registered a box: a user name, a creator name and a time value of type
' Common.CCommonTime. Copy duplicates the two strings and takes the time from CCommonTime.Copy.
' Equals compares the names exactly and then asks the time object to compare itself.
Imports System.Xml.Serialization

Namespace Box
	''' <summary>
	''' 登録者情報
	''' </summary>
	''' <remarks></remarks>
	<XmlType(Namespace:="DataObjectV74.Device.Box")> _
	Public Class CCreateInf
        ''' <summary>ユーザー名</summary>
        Private myUserName As String = ""

        ''' <summary>
        ''' ユーザー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        ''' <summary>登録者名</summary>
        Private myCreatorName As String = ""

		''' <summary>
		''' 登録者名
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CreatorName() As String
			Get
				Return myCreatorName
			End Get
			Set(ByVal Value As String)
				myCreatorName = Value
			End Set
		End Property

		''' <summary>時間情報</summary>
		Private myTime As New Common.CCommonTime

		''' <summary>
		''' 時間情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Time() As Common.CCommonTime
			Get
				' The getter returns the stored time object itself, so changes made through it
				' affect this record.
				Return myTime
			End Get
			Set(ByVal Value As Common.CCommonTime)
				myTime = Value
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
        Public Function Copy() As CCreateInf
            Dim objTmp As CCreateInf = Nothing
            ' A new instance starts with empty names and a new CCommonTime, and all three are
            ' replaced below.
            objTmp = New CCreateInf
            objTmp.UserName = UserName
            objTmp.CreatorName = CreatorName
            ' Time must be non-Nothing here, because Copy is called on it directly.
            objTmp.Time = Time.Copy
            Return objTmp
        End Function

        ''' <summary>
        ''' 等値比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等しければtrue</returns>
        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean

            ' objInfo, this instance's two names and its Time must all be non-Nothing, because
            ' each is dereferenced.
            With objInfo
                ' String.Equals is case-sensitive, so "Admin" and "admin" are different names. The
                ' time is compared only after both names match.
                If Me.UserName.Equals(.UserName) = False Then
                    Return False
                End If
                If Me.CreatorName.Equals(.CreatorName) = False Then
                    Return False
                End If
                If Me.Time.Equals(.Time) = False Then
                    Return False
                End If
            End With

            ' This is reached only when both names and the time object report equality.
            Return True

        End Function

    End Class
End Namespace
