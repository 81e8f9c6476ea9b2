Imports System.Xml.Serialization

Namespace UserAuth.Parameter

	''' <summary>
	''' クラス：ActiveDirectory Kerberos情報クラス
	''' </summary>
	''' <remarks></remarks>
	<XmlType(TypeName:="ActiveDirectoryTicket")> _
	Public Class CActiveDirectoryTicket

		''' <summary>
		''' メンバ変数
		''' </summary>
		''' <remarks></remarks>
		Private myReusableTime As String

		''' <summary>
		''' Ticket Reuse回数
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ReusableTime() As String
			Get
				Return myReusableTime
			End Get
			Set(ByVal Value As String)
				myReusableTime = Value
			End Set
		End Property


		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()

			' Defaults to the text "60"; the value is kept as a string and never parsed in this
			' class.
			myReusableTime = "60"

		End Sub

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>はコピーされたオブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CActiveDirectoryTicket

			Dim objInfo As CActiveDirectoryTicket
			objInfo = New CActiveDirectoryTicket()
			With objInfo
				' This is the only field, so the copy is complete.
				.ReusableTime = ReusableTime
			End With

			Return objInfo
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>True:一致,False:不一致</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean
			With objInfo
				' Exact, case-sensitive string comparison; a Nothing argument or a Nothing
				' ReusableTime on this object raises NullReferenceException.
				If Not Me.ReusableTime.Equals(.ReusableTime) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class

End Namespace
