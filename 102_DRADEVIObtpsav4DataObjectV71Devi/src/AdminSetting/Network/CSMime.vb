' Holds one S/MIME encryption certificate entry, with its address type, address number,
' certificate size and certificate data all kept as strings, plus field-by-field Copy and Equals.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network

	''' <summary>
	''' Only the XML namespace is set here, so the serializer uses the class name as the type name.
	''' </summary>
	<XmlType([Namespace]:="DataObjectV71.Device.AdminSetting.Network")> _
	Public Class CSMime

		Private myAddressType As String
		Private myAddressNo As String
		Private myCertSize As String
		Private myCertData As String

		''' <summary>
		''' アドレス使用形を取得設定します。
		''' </summary>
		Public Property AddressType() As String
			Get
				Return myAddressType
			End Get
			Set(ByVal value As String)
				myAddressType = value
			End Set
		End Property

		''' <summary>
		''' アドレス番号を取得設定します。
		''' </summary>
		Public Property AddressNo() As String
			Get
				Return myAddressNo
			End Get
			Set(ByVal value As String)
				myAddressNo = value
			End Set
		End Property

		''' <summary>
		''' S/MIME暗号化証明書 ファイルサイズを取得設定します。
		''' </summary>
		Public Property CertSize() As String
			Get
				Return myCertSize
			End Get
			Set(ByVal value As String)
				myCertSize = value
			End Set
		End Property

		''' <summary>
		''' S/MIME暗号化証明書 ファイルデータを取得設定します。
		''' </summary>
		Public Property CertData() As String
			Get
				Return myCertData
			End Get
			Set(ByVal value As String)
				myCertData = value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' All four fields start empty, so Equals can call String.Equals on each of them on a
			' new instance.
			myAddressType = ""
			myAddressNo = ""
			myCertSize = ""
			myCertData = ""
		End Sub

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>コピーされたオブジェクトを返却します</returns>
		Public Function Copy() As CSMime
			Dim objCopy As New CSMime

			objCopy.AddressType = AddressType
			objCopy.AddressNo = AddressNo
			objCopy.CertSize = CertSize
			objCopy.CertData = CertData

			Return objCopy
		End Function

		''' <summary>
		''' 同一説明メソッド
		''' </summary>
		''' <param name="objInfo">比較対象のデータオブジェクト</param>
		''' <returns>True-同一データオブジェクト</returns>
		Public Function Equals(ByVal objInfo As CSMime) As Boolean

			' objInfo must not be Nothing; the four strings compare ordinally, and the first
			' difference returns False, so CertSize and CertData must both match character for
			' character.
			With objInfo
				If AddressType.Equals(.AddressType) = False Then Return False
				If AddressNo.Equals(.AddressNo) = False Then Return False
				If CertSize.Equals(.CertSize) = False Then Return False
				If CertData.Equals(.CertData) = False Then Return False
			End With

            Return True
        End Function

    End Class

End Namespace
