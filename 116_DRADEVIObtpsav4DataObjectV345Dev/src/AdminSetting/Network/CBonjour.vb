' Holds a service's enable flag and name as strings for XML serialization. It provides Copy,
' Equals and IsEnable, an XmlIgnore Boolean view over the same Enable field.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
	''' <summary>
	''' Bonjourクラス
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(TypeName:="Bonjour")> _
	Public Class CBonjour
		
		''' <summary>
		''' Starts as "False" so that IsEnable can be read on a new instance, since an empty value
		''' would make that conversion throw.
		''' </summary>
		Private myEnable As String = "False"
		''' <summary>
		''' 有効/無効（{True|False|0|1}）
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(Value As String)
				myEnable = value
			End Set
		End Property
		
		Private myBonjourName As String = ""
		''' <summary>
		''' Bonjour名
		''' </summary>
		Public Property BonjourName() As String
			Get
				Return myBonjourName
			End Get
			Set(Value As String)
				myBonjourName = value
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
		Public Function Copy() As CBonjour
			Dim myCopy As New CBonjour()
			With myCopy
				.Enable = Me.Enable
				.BonjourName = Me.BonjourName
			End With
			Return myCopy
		End Function
		
		''' <summary>
		''' インスタンス比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>True=一致</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CBonjour) As Boolean
			' objInfo must not be Nothing. Enable is compared as text, so "1" and "True" differ
			' here even though IsEnable reads both as True.
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.BonjourName.Equals(.BonjourName) Then
					Return False
				End If
			End With
			Return True
		End Function

		''' <summary>
		''' Enableプロパティbool版
		''' </summary>
		''' <value>instance value.</value>
		''' <returns>Value of instance.</returns>
		''' <remarks></remarks>
        <XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				Return CType(myEnable, Boolean)
			End Get
			Set(ByVal Value As Boolean)
				' Writing through IsEnable always stores "True" or "False", which replaces a
				' numeric form such as "0".
				myEnable = CType(Value, String)
			End Set
		End Property
	End Class
End Namespace
