' Holds the accept and reject address settings as two child objects, serialized under the XML type
' name Filtering. Copy duplicates each child through its own Copy. Equals requires both to match,
' checking admission before rejection.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' アクセスを受け入れる/拒否するIPアドレス指定情報を持つクラス
	''' </summary>
	<System.Xml.Serialization.XmlType("Filtering")> _
	Public Class CIPFiltering
		''' <summary>
		''' Both children start as new objects so Copy and Equals can always call into them;
		''' assigning Nothing through a setter would make those calls throw.
		''' </summary>
		Private myAdmission As New CAdmission
		Private myRejection As New CRejection

		''' <summary>
		''' アクセス受入情報を持つクラス
		''' </summary>
		Public Property Admission() As CAdmission
			Get
				Return myAdmission
			End Get
			Set(ByVal Value As CAdmission)
				myAdmission = Value
			End Set
		End Property
		''' <summary>
		''' アクセス拒否情報を持つクラス
		''' </summary>
		Public Property Rejection() As CRejection
			Get
				Return myRejection
			End Get
			Set(ByVal Value As CRejection)
				myRejection = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' この属性を含む親クラスからコピー
		''' </summary>
		Public Function Copy() As CIPFiltering
			Dim objInfo As New CIPFiltering

			With objInfo
				.Admission = Me.Admission.Copy
				.Rejection = Me.Rejection.Copy
			End With
			Return objInfo
		End Function

		''' <summary>
		''' このクラスを比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean
			With objInfo
				' If admission differs, rejection is never compared. An objInfo of Nothing throws
				' at this first member access.
				If Not (Me.Admission.Equals(.Admission)) Then Return False
				If Not (Me.Rejection.Equals(.Rejection)) Then Return False
			End With

			Return True
		End Function

	End Class
End Namespace
