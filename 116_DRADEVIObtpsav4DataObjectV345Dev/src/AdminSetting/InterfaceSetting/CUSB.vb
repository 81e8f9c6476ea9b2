' Holds a USB interface's enable flag, version and timeout as strings for XML serialization. Copy
' gives an independent duplicate and Equals gives a field-by-field comparison.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
	''' <summary>
	''' USBクラス
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminSetting.InterfaceSetting")> _
	Public Class CUSB

		Private myEnable As String = ""
		''' <summary>
		''' 有効/無効を示す
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(Value As String)
				myEnable = value
			End Set
		End Property

		''' <summary>
		''' Version is a plain string, so the comparison is textual: "2.0" and "2" are different.
		''' </summary>
		Private myVersion As String = ""
		''' <summary>
		''' USBのバージョン
		''' </summary>
		Public Property Version() As String
			Get
				Return myVersion
			End Get
			Set(Value As String)
				myVersion = value
			End Set
		End Property

		''' <summary>
		''' TimeOut is stored as text with no unit or range check.
		''' </summary>
		Private myTimeOut As String = ""
		''' <summary>
		''' タイムアウト
		''' </summary>
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(Value As String)
				myTimeOut = value
			End Set
		End Property

		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			Return
		End Sub

		''' <summary>
		''' インスタンスコピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CUSB
			' Strings are immutable, so copying the references gives an independent copy.
			Dim myCopy As New CUSB()
			With myCopy
				.Enable = Me.Enable
				.Version = Me.Version
				.TimeOut = Me.TimeOut
			End With
			Return myCopy
		End Function

		''' <summary>
		''' インスタンス比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CUSB) As Boolean
			' objInfo must not be Nothing. Fields are compared ordinally in order, and the first
			' mismatch returns False.
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.Version.Equals(.Version) Then
					Return False
				End If
				If Not Me.TimeOut.Equals(.TimeOut) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
