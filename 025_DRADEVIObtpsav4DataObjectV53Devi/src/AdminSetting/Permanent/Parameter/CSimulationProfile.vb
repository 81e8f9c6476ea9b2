Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace AdminSetting.Permanent.Parameter

	''' <summary>
	''' SimulationProfileServiceのデータオブジェクト
	''' </summary>
	''' <remarks></remarks>
	Public Class CSimulationProfile


#Region "プロパティ"
		''' <summary>
		''' プロファイルID
		''' </summary>
		''' <remarks></remarks>
		Private myProfileID As String
		Public Property ProfileID() As String
			Get
				Return Me.myProfileID
			End Get
			Set(ByVal Value As String)
				Me.myProfileID = Value
			End Set
		End Property
#End Region

#Region "コンストラクタ"
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' Starts as "" so Equals can call ProfileID.Equals on a new object.
			Me.myProfileID = ""
		End Sub
#End Region

#Region "Copy"
		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>コピーしたCSimulationProfileクラス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CSimulationProfile
			' ProfileID is an immutable string, so assigning it is a full copy.
			Dim Ret As New CSimulationProfile
			With Ret
				.ProfileID = Me.ProfileID
			End With
			Return Ret
		End Function
#End Region

#Region "Equals"
		''' <summary>
		''' 等価判定
		''' </summary>
		''' <param name="objInfo">比較対象のオブジェクト</param>
		''' <returns>等価 True / 非等価 False</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CSimulationProfile) As Boolean
			With objInfo
				' Ordinal, case-sensitive comparison. objInfo and this ProfileID must not be
				' Nothing.
				If Me.ProfileID.Equals(.ProfileID) = False Then Return False
			End With
			Return True
		End Function
#End Region

	End Class
End Namespace
