' Groups the data of one special paper size: an auto-detect value, a size code and a feed
' direction held as strings, plus a nested CCommonDimension. The constructor fills every member,
' creating the dimension object, so that Copy and Equals can call into it without a Nothing check.
' Copy hands the dimension to its own Copy call, and Equals hands it to its own Equals. Equals
' checks the members in declaration order and stops at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' CustomSizeServiceのデータオブジェクト
	''' </summary>
	''' <remarks></remarks>
	Public Class CSpecialSize

#Region "プロパティ"
		''' <summary>
		''' 自動検知
		''' </summary>
		''' <remarks></remarks>
		Private myAuto As String
		Public Property AutoInfo() As String
			Get
				Return Me.myAuto
			End Get
			Set(ByVal Value As String)
				Me.myAuto = Value
			End Set
		End Property

		''' <summary>
		''' サイズコード
		''' </summary>
		''' <remarks></remarks>
		Private mySizeCode As String
		Public Property SizeCode() As String
			Get
				Return Me.mySizeCode
			End Get
			Set(ByVal Value As String)
				Me.mySizeCode = Value
			End Set
		End Property

		''' <summary>
		''' ディメンジョン（エリア１）
		''' </summary>
		''' <remarks></remarks>
		Private myDimension As CCommonDimension
		Public Property Dimension() As CCommonDimension
			Get
				Return Me.myDimension
			End Get
			Set(ByVal Value As CCommonDimension)
				Me.myDimension = Value
			End Set
		End Property

		''' <summary>
		''' フィード方向
		''' </summary>
		''' <remarks></remarks>
		Private myFeedDirection As String
		Public Property FeedDirection() As String
			Get
				Return Me.myFeedDirection
			End Get
			Set(ByVal Value As String)
				Me.myFeedDirection = Value
			End Set
		End Property
#End Region

#Region "コンストラクタ"
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			Me.myAuto = ""
			Me.mySizeCode = ""
			' The dimension is created here. Copy and Equals fail with NullReferenceException only
			' if a caller later assigns Nothing through Dimension.
			Me.myDimension = New CCommonDimension()
			Me.myFeedDirection = ""
		End Sub
#End Region

#Region "Copy"
		''' <summary>
		''' Copy
		''' </summary>
		''' <returns>コピーしたCSpecialSizeクラス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CSpecialSize
            Dim Ret As New CSpecialSize
			With Ret
				.AutoInfo = Me.AutoInfo
				.SizeCode = Me.SizeCode
                ' The dimension goes through CCommonDimension.Copy instead of sharing the
                ' reference. The string members are immutable, so they can be assigned directly.
                .Dimension = Me.Dimension.Copy
                .FeedDirection = Me.FeedDirection

			End With
			Return Ret
		End Function
#End Region

#Region "Equals"
		''' <summary>
		''' 等価チェック
		''' </summary>
		''' <param name="objInfo">比較対象のObject</param>
		''' <returns>等しい場合：True 等しくない場合：False</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CSpecialSize) As Boolean
			With objInfo
				If Me.AutoInfo.Equals(.AutoInfo) = False Then Return False
				If Me.SizeCode.Equals(.SizeCode) = False Then Return False
				' The dimension comparison is left to CCommonDimension.Equals. The string members
				' compare ordinally and case-sensitively, and a Nothing objInfo throws at the
				' first access.
				If Me.Dimension.Equals(.Dimension) = False Then Return False
				If Me.FeedDirection.Equals(.FeedDirection) = False Then Return False
			End With
			Return True
		End Function
#End Region

	End Class
End Namespace
