' Holds one printer status record as four strings and derives from its state keyword an enum value
' and a display string. The constructor sets every field to "", and Copy and Equals walk the same
' four fields, so a field added later must go into the constructor, Copy and Equals together. The
' XmlType attribute puts the class in its own XML namespace for XmlSerializer.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports System.Xml.Serialization

Namespace AdminInfo.Status
	''' <summary>
	''' プリンタの状態情報（詳細）を格納するクラスです。
	''' </summary>
	''' <remarks>
	''' </remarks>
	<XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Status")> _
	Public Class CPrinterStatus

		' プリンタ状態キーワード
		Enum EDevicePrinterStatus
			''' <summary>要注意</summary>
			Attention
			''' <summary>注意</summary>
			Caution
			''' <summary>故障1</summary>
			Error1
			''' <summary>故障2</summary>
			Error2
			''' <summary>致命的な故障</summary>
			Fatal
			''' <summary>準備未完了</summary>
			NotReady
			''' <summary>準備完了</summary>
			Ready
			''' <summary>不明</summary>
			Unknown
		End Enum

#Region " 内部変数定義 "
		''' <summary>
		''' Each field starts as "" from the constructor, so a read yields Nothing only after a
		''' caller assigns Nothing.
		''' </summary>
		Private myState As String
		Private myDetail As String
		Private myErrorCode As String
		Private myDescription As String
#End Region

#Region " プロパティ定義 "
		''' <summary>
		''' プリンタの状態を取得するか、設定します。
		''' </summary>
		''' <value>プリンタの状態。</value>
		''' <returns>プリンタの状態を返します。</returns>
		''' <remarks>
		''' </remarks>
		Public Property State() As String
			Get
				Return myState
			End Get
			Set(ByVal Value As String)
				myState = Value
			End Set
		End Property

		Public Property Detail() As String
			Get
				Return myDetail
			End Get
			Set(ByVal Value As String)
				myDetail = Value
			End Set
		End Property

		Public Property ErrorCode() As String
			Get
				Return myErrorCode
			End Get
			Set(ByVal Value As String)
				myErrorCode = Value
			End Set
		End Property

		Public Property Description() As String
			Get
				Return myDescription
			End Get
			Set(ByVal Value As String)
				myDescription = Value
			End Set
		End Property

		''' <summary>
		''' Derived from myState on every read and stores nothing of its own; being read-only, it is
		''' not written by XmlSerializer, so only State carries the status in XML.
		''' </summary>
		Public ReadOnly Property StatusByEnum() As EDevicePrinterStatus
			Get
				' Nothing and "" map to Unknown before the Select; any other unlisted keyword
				' reaches Case Else and also gives Unknown.
				If myState Is Nothing OrElse _
				   myState.Equals("") Then
					Return EDevicePrinterStatus.Unknown
				End If

				Select Case myState
					Case "Attention"
						Return EDevicePrinterStatus.Attention
					Case "Caution"
						Return EDevicePrinterStatus.Caution
					Case "Error1"
						Return EDevicePrinterStatus.Error1
					Case "Error2"
						Return EDevicePrinterStatus.Error2
					Case "Fatal"
						Return EDevicePrinterStatus.Fatal
					Case "NotReady"
						Return EDevicePrinterStatus.NotReady
					Case "Ready"
						Return EDevicePrinterStatus.Ready
					Case Else
						Return EDevicePrinterStatus.Unknown
				End Select
			End Get
		End Property
#End Region

#Region " コンストラクタ/デストラクタ "
		''' <summary>コンストラクタです。</summary>
		''' <remarks>
		''' </remarks>
		Public Sub New()
			myState = ""
			myDetail = ""
			myErrorCode = ""
			myDescription = ""
		End Sub
#End Region

#Region " パブリックメソッド "
		''' <summary>
		''' インスタンスの内容をコピーした新しいインスタンスを作成します。
		''' </summary>
		''' <returns>新しく作成されたインスタンス。</returns>
		''' <remarks>
		''' </remarks>
		Public Function Copy() As CPrinterStatus
			' Strings are immutable, so copying the references is enough for the copy to stay
			' unaffected by later sets on this instance.
			Dim objInfo As New CPrinterStatus
			With objInfo
				.State = Me.State
				.Detail = Me.Detail
				.ErrorCode = Me.ErrorCode
				.Description = Me.Description
			End With
			Return objInfo
		End Function

		''' <summary>
		''' 引数と現在のインスタンスが等しいかを表す値を返します。
		''' </summary>
		''' <param name="objInfo">比較する対象のインスタンス。</param>
		''' <returns>同値の場合 True、等しくない場合 False。</returns>
		''' <remarks>
		''' </remarks>
		Public Shadows Function Equals(ByVal objInfo As CPrinterStatus) As Boolean
			' String.Equals is ordinal and case-sensitive, and the checks stop at the first
			' mismatch; objInfo and this instance's fields must not be Nothing, while a Nothing
			' field on objInfo simply gives False.
			With objInfo
				If Not Me.State.Equals(.State) Then
					Return False
				End If
				If Not Me.Detail.Equals(.Detail) Then
					Return False
				End If
				If Not Me.ErrorCode.Equals(.ErrorCode) Then
					Return False
				End If
				If Not Me.Description.Equals(.Description) Then
					Return False
				End If
			End With
			Return True
		End Function

		''' <summary>
		''' プリンタ状態を取得します。
		''' </summary>
		''' <returns>プリンタ状態。</returns>
		''' <remarks>
		''' </remarks>
		Public Function GetStatusDisplayString() As String
			' Only Ready shows the bare keyword; anything else, Unknown included, appends Detail:
			' State "Error1" with Detail "X" gives "Error1(X)", and State "" gives "()".
			If StatusByEnum = EDevicePrinterStatus.Ready Then
				Return State
			End If
			Return State & "(" & Detail & ")"
		End Function
#End Region

	End Class

End Namespace
