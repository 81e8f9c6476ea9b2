' Holds a single Active Directory domain name as a string, with a default set by the constructor
' and a field-by-field copy and comparison.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
''' <summary>ActiveDirectory情報</summary>
<XmlType("ActiveDirectoryInfo")> _
Public Class CActiveDirectoryInfo

	'フィールド定義
	Private myActiveDirectoryDomain As String				'Active Directory Domain

	''' <summary>ActiveDirectoryドメイン取得設定</summary>
	Public Property ActiveDirectoryDomain() As String
		Get
			Return Me.myActiveDirectoryDomain
		End Get
		Set(ByVal value As String)
			Me.myActiveDirectoryDomain = value
		End Set
	End Property

	''' <summary>コンストラグタ</summary>
	Public Sub New()

		' Starting from "" rather than Nothing lets Equals call String.Equals on a fresh object.
		Me.myActiveDirectoryDomain = ""
	End Sub

	''' <summary>データコピー</summary>
	Public Function Copy() As CActiveDirectoryInfo
		Dim objInfo As New CActiveDirectoryInfo
		With objInfo
			.ActiveDirectoryDomain = Me.ActiveDirectoryDomain
		End With

		Return objInfo
	End Function

	''' <summary>比較</summary>
	Public Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
		' objInfo must not be Nothing. The comparison is case-sensitive, so "ABC" and "abc"
		' differ.
		With objInfo
			If (Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False) Then
				Return False
			End If
		End With
		Return True
	End Function

End Class    ' end of class CActiveDirectoryInfo
End Namespace
