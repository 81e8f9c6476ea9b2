' Groups three version parts and serializes them under one XML namespace. The constructor creates
' each part, so a new object never holds Nothing. Copy and Equals hand each part to that part's
' own Copy or Equals method. Equals stops at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Namespace Version

	''' <summary>
	''' MIBバージョン情報クラス
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.Version")> _
	Public Class CMibVersionInf
		''' <summary>MIBバージョン</summary>
		Private myVersion As CCommonVersion
		''' <summary>MIBバージョン</summary>
		Public Property Version() As CCommonVersion
			Get
				Return myVersion
			End Get
			Set(ByVal value As CCommonVersion)
				myVersion = value
			End Set
		End Property
		
		''' <summary>実装バージョン</summary>
		Private myImplementVersion As CCommonImplementVersion
		''' <summary>実装バージョン</summary>
		Public Property ImplementVersion() As CCommonImplementVersion
			Get
				Return myImplementVersion
			End Get
			Set(ByVal value As CCommonImplementVersion)
				myImplementVersion = value
			End Set
		End Property
		
		''' <summary>WSDLバージョン</summary>
		Private mySupportVersion As CCommonSupportVersionList
		''' <summary>WSDLバージョン</summary>
		Public Property SupportVersion() As CCommonSupportVersionList
			Get
				Return mySupportVersion
			End Get
			Set(ByVal value As CCommonSupportVersionList)
				mySupportVersion = value
			End Set
		End Property
		
		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' Copy and Equals call straight into these members, so they must be non-Nothing; the
			' property setters can still assign Nothing.
			Me.myVersion = New CCommonVersion
			Me.myImplementVersion = New CCommonImplementVersion
			Me.mySupportVersion = New CCommonSupportVersionList
		End Sub
		
		''' <summary>
		''' 内容を複製したオブジェクトを返す
		''' </summary>
		Public Function Copy() As CMibVersionInf
			Dim objInfo As New CMibVersionInf
			With objInfo
				' Each part is cloned through its own Copy, so the result does not share these
				' references with this object.
				.Version = Me.Version.Copy
				.ImplementVersion = Me.ImplementVersion.Copy
				.SupportVersion = Me.SupportVersion.Copy
			End With
			Return objInfo
		End Function
		
		''' <summary>
		''' 設定値を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
			With objInfo
				' objInfo must not be Nothing, since reading .Version through the With block
				' dereferences it.
				If Me.Version.Equals(.Version) = False Then Return False
				If Me.ImplementVersion.Equals(.ImplementVersion) = False Then Return False
				If Me.SupportVersion.Equals(.SupportVersion) = False Then Return False
			End With
			Return True
		End Function
		
	End Class

End Namespace
