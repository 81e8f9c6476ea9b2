Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' LPR設定
	''' </summary>
	''' <remarks></remarks>
	<XmlTypeAttribute(TypeName:="Lpr")> _
	 Public Class CLpr
		''' <summary>
		''' 有効にするかどうかの設定
		''' </summary>
		''' <remarks></remarks>
		Private myEnable As String = "False"
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <remarks></remarks>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				' The text is stored unchecked, so any value passes through to the XML.
				myEnable = Value
			End Set
		End Property
		''' <summary>
		''' ポート番号の設定
		''' </summary>
		''' <remarks></remarks>
		Private myPortNo As String = ""
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <remarks></remarks>
		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal Value As String)
				myPortNo = Value
			End Set
		End Property
		''' <summary>
		''' LPR接続許可ホストあて先の設定
		''' </summary>
		''' <remarks></remarks>
		Private myQueueList As New CLprQueueList
		''' <summary>
		''' Setter,Getter,Enabler,Disabler
		''' </summary>
		''' <remarks></remarks>
		Public Property QueueList() As CLprQueueList
			Get
				Return myQueueList
			End Get
			Set(ByVal value As CLprQueueList)
				myQueueList = value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()

		End Sub

		''' <summary>
		''' 自分自身のクローンを生成する
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CLpr
			' Strings are immutable, so sharing them is enough. QueueList is rebuilt through its
			' own Copy, so edits to the copy's queue list do not reach this instance.
			Dim objCopyInfo As New CLpr
			With objCopyInfo
				.Enable = Me.Enable
				.PortNo = Me.PortNo
				.QueueList = Me.QueueList.Copy
			End With
			Return objCopyInfo
		End Function

		''' <summary>
		''' 自分自身の値と引数の値を比較して、結果を返す
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CLpr) As Boolean
			' Comparison is ordinal and case-sensitive, so "false" does not equal "False". A
			' Nothing argument, or a Nothing property on either side, throws
			' NullReferenceException.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.PortNo.Equals(.PortNo) = False Then Return False
				If Me.QueueList.Equals(.QueueList) = False Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
