' Holds only the on/off flag of the FTP server side, as text for XML serialization. Copy and an
' ordinal Equals work on that single field, and IsEnable is a non-serialized Boolean view over it.
Namespace AdminSetting.Network
	''' <summary>
	''' CFtpdクラス
	''' </summary>
	<System.Xml.Serialization.XmlType("Ftpd")> _
	Public Class CFtpd
		Private myEnable As String = "False"

		''' <summary>
		''' 有効/無効情報
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		''' <summary>
		'''    コンストラクタ
		''' </summary>
		Public Sub New()
		End Sub
		''' <summary>
		''' この属性を含む親クラスからコピー
		''' </summary>
		Public Function Copy() As CFtpd
			Dim objInfo As New CFtpd
			With objInfo
				.Enable = Me.Enable
			End With
			Return objInfo
		End Function
		''' <summary>
		''' このクラスを比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CFtpd) As Boolean
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then Return False
			End With
			Return True
		End Function

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' The "False" default converts cleanly, while an empty or unreadable string throws
				' InvalidCastException. Writing stores "True" or "False".
				Return CType(CType(myEnable, String), Boolean)
			End Get
			Set(ByVal value As Boolean)
				myEnable = CType(value, String)
			End Set
		End Property
	End Class
End Namespace
