Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' 自動給紙トレイ選択設定で設定済の設定の型を表すクラスです。
''' </summary>
''' <remarks></remarks>
Public Class CAutoTraySelect

#Region "プロパティ変数"

	''' <summary>有効無効の設定 </summary>
	Private myEnable As String
	''' <summary>それぞれのトレイ設定 </summary>
	Private myEachTray As CEachTray
	''' <summary>優先用紙トレイ設定 </summary>
	Private myPriorityTrayList As CPriorityTrayCollection

#End Region

#Region "プロパティ"

	''' <summary>
	''' 有効無効の設定を取得・設定します
	''' </summary>
	''' <value>有効無効の設定</value>
	''' <returns>有効無効の設定</returns>
	''' <remarks></remarks>
	Public Property Enable() As String
		Get
			Return Me.myEnable
		End Get
		Set(ByVal Value As String)
			Me.myEnable = Value
		End Set
	End Property

	''' <summary>
	''' それぞれのトレイ設定を取得・設定します
	''' </summary>
	''' <value>それぞれのトレイ設定</value>
	''' <returns>それぞれのトレイ設定</returns>
	''' <remarks></remarks>
	Public Property EachTray() As CEachTray
		Get
			Return Me.myEachTray
		End Get
		Set(ByVal Value As CEachTray)
			Me.myEachTray = Value
		End Set
	End Property

	''' <summary>
	''' 優先用紙トレイ設定を取得・設定します
	''' </summary>
	''' <value>優先用紙トレイ設定</value>
	''' <returns>優先用紙トレイ設定</returns>
	''' <remarks></remarks>
	Public Property PriorityTrayList() As CPriorityTrayCollection
		Get
			Return Me.myPriorityTrayList
		End Get
		Set(ByVal Value As CPriorityTrayCollection)
			Me.myPriorityTrayList = Value
		End Set
	End Property

#End Region

#Region "コンストラクタ"

	''' <summary>
	''' コンストラクタ処理
	''' </summary>
	''' <remarks></remarks>
	Public Sub New()
		' The constructor fills every field, so Copy and Equals on a new instance do not meet
		' Nothing. Enable holds the text "False", not a Boolean.
		Me.myEnable = "False"
		Me.myEachTray = New CEachTray
		Me.myPriorityTrayList = New CPriorityTrayCollection
	End Sub

#End Region

#Region "public Function"

	''' <summary>
	'''   インスタンスの複製を作成します。
	''' </summary>
	''' <returns>インスタンスの複製</returns>
	''' <remarks></remarks>
	Public Function Copy() As CAutoTraySelect

		Dim objNew As New CAutoTraySelect

		With objNew
			.Enable = Me.Enable
			.EachTray = Me.EachTray.Copy
			' The list goes through its collection Copy. Assigning it directly would leave both
			' instances sharing one list.
			.PriorityTrayList = Me.PriorityTrayList.Copy
		End With

		Return objNew
	End Function

	''' <summary>
	'''   同じ値を保持しているか評価します。 
	''' </summary>
	''' <param name="objInfo"> 評価対象のインスタンス </param>
	''' <returns>
	'''   true : 同じ値を保持している 
	'''   false: 保持している値が異なる
	''' </returns>
	''' <remarks></remarks>
	Public Overloads Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean

		' A Nothing argument throws NullReferenceException. Enable is compared case-sensitively,
		' so "false" differs from "False".
		With objInfo
			If Me.Enable.Equals(.Enable) = False Then
				Return False
			End If
			If Me.EachTray.Equals(.EachTray) = False Then
				Return False
			End If
			If Me.PriorityTrayList.Equals(.PriorityTrayList) = False Then
				Return False
			End If
		End With

		Return True
	End Function

#End Region

End Class
End Namespace
