' Holds the split-file limits Binary, Page and MaxSize as three strings that start empty. Copy
' duplicates them and Equals requires all three to match exactly.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' SplitFileのデータオブジェクト
	''' </summary>
	''' <remarks></remarks>
	Public Class CSplitFile

#Region "プロパティ"
		''' <summary>
		''' .Binary
		''' </summary>
		''' <remarks></remarks>
		Private myBinary As String
		Public Property Binary() As String
			Get
				Return Me.myBinary
			End Get
			Set(ByVal Value As String)
				Me.myBinary = Value
			End Set
		End Property

		''' <summary>
		''' .Page
		''' </summary>
		''' <remarks></remarks>
		Private myPage As String
		Public Property Page() As String
			Get
				Return Me.myPage
			End Get
			Set(ByVal Value As String)
				Me.myPage = Value
			End Set
		End Property

		''' <summary>
		''' .MaxSize
		''' </summary>
		''' <remarks></remarks>
		Private myMaxSize As String
		Public Property MaxSize() As String
			Get
				Return Me.myMaxSize
			End Get
			Set(ByVal Value As String)
				Me.myMaxSize = Value
			End Set
		End Property
#End Region

#Region "コンストラクタ"
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' Starting at "" rather than Nothing lets Equals call String.Equals on every field of
			' a fresh instance.
			Me.myBinary = ""
			Me.myPage = ""
			Me.myMaxSize = ""
		End Sub
#End Region

#Region "Copy"
		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>コピーしたCSplitFileクラス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CSplitFile
            Dim Ret As New CSplitFile
			With Ret
				' Strings cannot change in place, so copying references yields an independent
				' copy.
				.Binary = Me.Binary
				.Page = Me.Page
				.MaxSize = Me.MaxSize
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
		Public Overloads Function Equals(ByVal objInfo As CSplitFile) As Boolean
			With objInfo
				' Text is compared as stored, with no numeric parsing, so Page "5" and "05" are
				' different. objInfo must not be Nothing.
				If Me.Binary.Equals(.Binary) = False Then Return False
				If Me.Page.Equals(.Page) = False Then Return False
				' Returns False at the first differing field, checking Binary, Page and then
				' MaxSize.
				If Me.MaxSize.Equals(.MaxSize) = False Then Return False
			End With
			Return True
		End Function
#End Region

    End Class
End Namespace
