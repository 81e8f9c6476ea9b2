' Holds WEP settings: an enable flag, the key in use and a CKeyList of keys. Copy deep-copies the
' list through CKeyList.Copy, which copies each CKey. Equals delegates the list comparison to
' CKeyList.Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
	''' <summary>
	''' Wepクラス
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminSetting.InterfaceSetting")> _
	Public Class CWep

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

		Private myUseKey As String = ""
		''' <summary>
		''' 使用中のキー
		''' </summary>
		Public Property UseKey() As String
			Get
				Return myUseKey
			End Get
			Set(Value As String)
				myUseKey = value
			End Set
		End Property

		''' <summary>
		''' Starts as an empty list, and if it is set to Nothing, Copy and Equals throw when they
		''' call into it.
		''' </summary>
		Private myKeyList As New CKeyList
		''' <summary>
		''' キーのリスト
		''' </summary>
		Public Property KeyList() As CKeyList
			Get
				Return myKeyList
			End Get
			Set(Value As CKeyList)
				myKeyList = value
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
		Public Function Copy() As CWep
			Dim myCopy As New CWep()
			With myCopy
				.Enable = Me.Enable
				.UseKey = Me.UseKey
				' Copying the list rather than assigning it keeps edits to the copy's keys from
				' reaching this instance.
				.KeyList = Me.KeyList.Copy()
			End With
			Return myCopy
		End Function
		
		''' <summary>
		''' インスタンス比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CWep) As Boolean
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.UseKey.Equals(.UseKey) Then
					Return False
				End If
				' CKeyList.Equals needs equal counts and equal keys at the same positions, so the
				' same keys in a different order compare unequal.
				If Not Me.KeyList.Equals(.KeyList) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
