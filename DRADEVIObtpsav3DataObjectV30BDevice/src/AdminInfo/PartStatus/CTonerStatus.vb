' Holds five text values for one toner entry, Color, Exist, Status, TemporaryRescue and LevelPer,
' and serves as the element type of CTonerStatusList. Copy returns an independent instance with
' the same strings. The typed Equals compares all five in declaration order and returns False at
' the first mismatch. LevelPer is kept as text, so no numeric parsing or range check happens here.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
	<XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.PartStatus")> _
	Public Class CTonerStatus

'----------------------------------------------------------------
' プロパティ
'----------------------------------------------------------------
		Public Property Color() As String
			Get
				Return mysColor
			End Get
			Set(ByVal Value As String)
				mysColor = Value
			End Set
		End Property
		Public Property Exist() As String
			Get
				Return mysExist
			End Get
			Set(ByVal Value As String)
				mysExist = Value
			End Set
		End Property
		Public Property Status() As String
			Get
				Return mysStatus
			End Get
			Set(ByVal Value As String)
				mysStatus = Value
			End Set
		End Property
		Public Property TemporaryRescue() As String
			Get
				Return mysTemporaryRescue
			End Get
			Set(ByVal Value As String)
				mysTemporaryRescue = Value
			End Set
		End Property
		Public Property LevelPer() As String
			Get
				Return mysLevelPer
			End Get
			Set(ByVal Value As String)
				mysLevelPer = Value
			End Set
		End Property

		''' <summary>
		''' Empty-string defaults let Copy and Equals run on an instance whose properties were never
		''' set. A Nothing assigned through a setter makes Equals throw.
		''' </summary>
		Private mysColor As String = ""
		Private mysExist As String = ""
		Private mysStatus As String = ""
		Private mysTemporaryRescue As String = ""
		Private mysLevelPer As String = ""

'----------------------------------------------------------------
' コンストラクタ
'----------------------------------------------------------------
		Public Sub New()
		End Sub
'----------------------------------------------------------------
' 複製メソッド	：自身の複製を作成し返す
'----------------------------------------------------------------
		Public Function Copy() As CTonerStatus
			Dim objInfo As New CTonerStatus
			With objInfo
				.Color = Me.Color
				.Exist = Me.Exist
				.Status = Me.Status
				.TemporaryRescue = Me.TemporaryRescue
				.LevelPer = Me.LevelPer
			End With
			Return objInfo
		End Function
'----------------------------------------------------------------
' 同一性エバリュエータ	：受信した情報が同じかどうかを返す
'----------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CTonerStatus) As Boolean
			' objInfo must not be Nothing. LevelPer is compared as text, so "50" and "050" are
			' unequal even though they read as the same number.
			With objInfo
' Valueを比較する()
				If Not (Me.Color.Equals(.Color)) Then Return False
				If Not (Me.Exist.Equals(.Exist)) Then Return False
				If Not (Me.Status.Equals(.Status)) Then Return False
				If Not (Me.TemporaryRescue.Equals(.TemporaryRescue)) Then Return False
				If Not (Me.LevelPer.Equals(.LevelPer)) Then Return False
			End With
			Return True
		End Function

	End Class
End Namespace
