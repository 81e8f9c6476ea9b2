' Carries the Active Directory domain name used at authentication and a timeout, both kept as
' strings and serialized under the type name ActiveDirectoryInfo. The constructor starts them at
' an empty domain and "60". Copy makes a new instance holding both values, and Equals compares
' them in turn.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

	''' <summary>
	''' クラス：ActiveDirectory情報クラス
	''' </summary>
	''' <remarks></remarks>
	<XmlType(TypeName:="ActiveDirectoryInfo")> _
	Public Class CActiveDirectoryInfo

		''' <summary>
		''' メンバ変数
		''' </summary>
		''' <remarks></remarks>
		Private myActiveDirectoryDomain As String
		''' <summary>
		''' Held as text, so nothing here checks that the value is numeric.
		''' </summary>
		Private myActiveDirectoryTimeout As String

		''' <summary>
		''' 認証時ドメイン名
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ActiveDirectoryDomain() As String
			Get
				Return myActiveDirectoryDomain
			End Get
			Set(ByVal Value As String)
				myActiveDirectoryDomain = Value
			End Set
		End Property

		''' <summary>
		''' タイムアウト
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ActiveDirectoryTimeout() As String
			Get
				Return myActiveDirectoryTimeout
			End Get
			Set(ByVal Value As String)
				myActiveDirectoryTimeout = Value
			End Set
		End Property


		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()

			' An empty domain rather than Nothing lets Equals call ActiveDirectoryDomain.Equals on
			' a freshly built object.
			myActiveDirectoryDomain = ""
			myActiveDirectoryTimeout = "60"

		End Sub


		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>はコピーされたオブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CActiveDirectoryInfo

			Dim objInfo As CActiveDirectoryInfo
			objInfo = New CActiveDirectoryInfo()
			With objInfo
				.ActiveDirectoryDomain = ActiveDirectoryDomain
				.ActiveDirectoryTimeout = ActiveDirectoryTimeout
			End With

			Return objInfo
		End Function


		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>True:一致,False:不一致</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
			With objInfo
				' Both values compare with ordinal, case-sensitive String.Equals, so domains
				' differing only in letter case are unequal.
				If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
					Return False
				End If
				If Not Me.ActiveDirectoryTimeout.Equals(.ActiveDirectoryTimeout) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class

End Namespace
