' Holds the Active Directory ticket's reusable time as a string, with a default set by the
' constructor, a copy and a comparison.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
''' <summary>ActiveDirectoryチケット</summary>
<XmlType("ActiveDirectoryTicket")> _
Public Class CActiveDirectoryTicket

	'フィールド定義
	Private myReusableTime As String						'Reusable Time

	''' <summary>チケット再利用時間の取得設定</summary>
	Public Property ReusableTime() As String
		Get
			Return Me.myReusableTime
		End Get
		Set(ByVal value As String)
			Me.myReusableTime = value
		End Set
	End Property

	''' <summary>コンストラグタ</summary>
	Public Sub New()

		' An empty string rather than Nothing, so Equals can call String.Equals straight after
		' construction.
		Me.myReusableTime = ""
	End Sub

	''' <summary>データコピー</summary>
	Public Function Copy() As CActiveDirectoryTicket
		Dim objInfo As New CActiveDirectoryTicket
		With objInfo
			.ReusableTime = Me.ReusableTime
		End With

		Return objInfo
	End Function

	''' <summary>比較</summary>
	Public Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean
		' objInfo must not be Nothing. The values are compared as text, not as numbers, so "10"
		' and "010" differ.
		With objInfo
			If (Me.ReusableTime.Equals(.ReusableTime) = False) Then
				Return False
			End If
		End With
		Return True
	End Function

End Class    ' end of class CActiveDirectoryTicket
End Namespace
