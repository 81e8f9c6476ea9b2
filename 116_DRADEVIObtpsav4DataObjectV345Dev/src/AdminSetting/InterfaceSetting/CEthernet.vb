' Holds one Ethernet interface's settings as six strings that XmlSerializer reads and writes
' through the public properties. Copy produces an independent duplicate and Equals compares field
' by field. Every field starts as an empty string, so a fresh instance serializes empty values and
' equals another fresh instance. The three EthernetType constants are values meant for Type, but
' nothing in the class checks that Type holds one of them.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
	''' <summary>
	''' Etherネットクラス
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminSetting.InterfaceSetting")> _
	Public Class CEthernet

		''' <summary> Ethernet 10/100BaseTタイプ </summary>
		Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
		''' <summary> Ethernet 10/100/1000BaseTタイプ </summary>
		Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
		''' <summary> Ethernet 100/1000BaseTタイプ </summary>
		Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"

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
		''' Free text that is not validated against the EthernetType constants, so any string is
		''' stored and compared exactly as given.
		''' </summary>
		Private myType As String = ""
		''' <summary>
		''' 標準：10_100BaseT、4000：1000BaseT
		''' </summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(Value As String)
				myType = value
			End Set
		End Property

		Private myMacAddress As String = ""
		''' <summary>
		''' Ethernet MACアドレス
		''' </summary>
		Public Property MacAddress() As String
			Get
				Return myMacAddress
			End Get
			Set(Value As String)
				myMacAddress = value
			End Set
		End Property

		Private mySpeedConfig As String = ""
		''' <summary>
		''' Ethernet スピード設定
		''' </summary>
		Public Property SpeedConfig() As String
			Get
				Return mySpeedConfig
			End Get
			Set(Value As String)
				mySpeedConfig = value
			End Set
		End Property

		Private myCurrentSpeed As String = ""
		''' <summary>
		''' 現在のスピード
		''' </summary>
		Public Property CurrentSpeed() As String
			Get
				Return myCurrentSpeed
			End Get
			Set(Value As String)
				myCurrentSpeed = value
			End Set
		End Property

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
			' The explicit public parameterless constructor keeps the class creatable by
			' XmlSerializer, which needs one to rebuild instances from XML.
			Return
		End Sub

		''' <summary>
		''' インスタンスコピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CEthernet
			' Every member is a string, which is immutable, so the copy can be changed without
			' affecting this instance.
			Dim myCopy As New CEthernet()
			With myCopy
				.Enable = Me.Enable
				.Type = Me.Type
				.MacAddress = Me.MacAddress
				.SpeedConfig = Me.SpeedConfig
				.CurrentSpeed = Me.CurrentSpeed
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
		Public Overloads Function Equals(ByVal objInfo As CEthernet) As Boolean
			' objInfo must not be Nothing, because its members are read directly. The comparison
			' is ordinal and case-sensitive and stops at the first differing field. This overload
			' does not override Object.Equals, so a call through an Object-typed reference still
			' compares references.
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.Type.Equals(.Type) Then
					Return False
				End If
				If Not Me.MacAddress.Equals(.MacAddress) Then
					Return False
				End If
				If Not Me.SpeedConfig.Equals(.SpeedConfig) Then
					Return False
				End If
				If Not Me.CurrentSpeed.Equals(.CurrentSpeed) Then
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
