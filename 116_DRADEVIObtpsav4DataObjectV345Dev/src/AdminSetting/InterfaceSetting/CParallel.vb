' Holds a parallel port's settings as four strings that XmlSerializer maps through the public
' properties, with Copy to duplicate them and Equals to compare them. Every field starts empty, so
' two newly built instances compare equal.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
	''' <summary>
	''' Parallelクラス
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminSetting.InterfaceSetting")> _
	Public Class CParallel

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
		''' Stored as free text, and no check limits it to the modes listed in the summary.
		''' </summary>
		Private myMode As String = ""
		''' <summary>
		''' Standard：Standard/Bi-directional
		''' </summary>
		Public Property Mode() As String
			Get
				Return myMode
			End Get
			Set(Value As String)
				myMode = value
			End Set
		End Property

		Private myProductID As String = ""
		''' <summary>
		''' PID
		''' </summary>
		Public Property ProductID() As String
			Get
				Return myProductID
			End Get
			Set(Value As String)
				myProductID = value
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
			Return
		End Sub

		''' <summary>
		''' インスタンスコピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CParallel
			' Copying the string references is enough because strings cannot be changed in place.
			Dim myCopy As New CParallel()
			With myCopy
				.Enable = Me.Enable
				.Mode = Me.Mode
				.ProductID = Me.ProductID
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
		Public Overloads Function Equals(ByVal objInfo As CParallel) As Boolean
			' objInfo must not be Nothing. Checks run in declaration order using ordinal
			' comparison and return False at the first mismatch. Because this is an Overloads
			' member, it is bypassed when the argument is typed as Object, and reference equality
			' applies instead.
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.Mode.Equals(.Mode) Then
					Return False
				End If
				If Not Me.ProductID.Equals(.ProductID) Then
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
