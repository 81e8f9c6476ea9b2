' Groups four reset settings, one each for copy, scan, fax and box, each held as a CReset object
' created with the instance. Copy asks each CReset for its own Copy, and Equals delegates to each
' CReset's Equals in the order copy, scan, fax, box, returning False at the first difference.
Namespace AdminSetting.Permanent.Parameter
	<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
	Public Class CAutoReset

#Region "Member"
		''' <summary>
		''' コピー
		''' </summary>
		Private myCopy As New CReset
		''' <summary>
		''' スキャン
		''' </summary>
		Private myScan As New CReset
		''' <summary>
		''' ファクス
		''' </summary>
		Private myFax As New CReset
		''' <summary>
		''' ボックス
		''' </summary>
		Private myBox As New CReset

#End Region

#Region "Property"
		''' <summary>
		''' コピー
		''' </summary>
		Public Property CopyInfo() As CReset
			Get
				Return Me.myCopy
			End Get
			Set(ByVal Value As CReset)
				Me.myCopy = Value
			End Set
		End Property
		''' <summary>
		''' スキャン
		''' </summary>
		Public Property Scan() As CReset
			Get
				Return Me.myScan
			End Get
			Set(ByVal Value As CReset)
				Me.myScan = Value
			End Set
		End Property
		''' <summary>
		''' ファクス
		''' </summary>
		Public Property Fax() As CReset
			Get
				Return Me.myFax
			End Get
			Set(ByVal Value As CReset)
				Me.myFax = Value
			End Set
		End Property
		''' <summary>
		''' ボックス
		''' </summary>
		Public Property Box() As CReset
			Get
				Return Me.myBox
			End Get
			Set(ByVal Value As CReset)
				Me.myBox = Value
			End Set
		End Property

#End Region

#Region "Method"

		''' <summary>
		''' Each property receives the CReset.Copy result rather than this instance's reference.
		''' </summary>
		Public Function Copy() As CAutoReset
			Dim Info As New CAutoReset
			With Info
				.CopyInfo = Me.CopyInfo.Copy
				.Scan = Me.Scan.Copy
				.Fax = Me.Fax.Copy
				.Box = Me.Box.Copy
			End With
			Return Info
		End Function

		''' <summary>
		''' 等しいかどうか比較する
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>等しいかどうか</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CAutoReset) As Boolean

			' All four properties must be non-Nothing on both sides; if a setter has stored
			' Nothing, Copy and Equals fail when they call members on it.
			With objInfo
				If CopyInfo.Equals(.CopyInfo) = False Then Return False
				If Scan.Equals(.Scan) = False Then Return False
				If Fax.Equals(.Fax) = False Then Return False
				If Box.Equals(.Box) = False Then Return False
			End With
			Return True

		End Function


#End Region

	End Class

End Namespace
