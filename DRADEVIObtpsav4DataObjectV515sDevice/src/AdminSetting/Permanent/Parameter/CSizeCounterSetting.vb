' Stores a single entry of the per-size counter paper settings: an Index, a SizeCode and a Media
' string, all empty after construction. Copy returns a new object carrying the same three strings.
' Equals treats two entries as equal only when all three strings match exactly.
Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	'''	サイズ別カウンター用紙設定　データオブジェクト
	''' </summary>
	''' <remarks></remarks>
	Public Class CSizeCounterSetting

		''' <summary>
		''' 設定するインデックス
		''' </summary>
		''' <value>設定するインデックス</value>
		''' <returns>設定するインデックス</returns>
		''' <remarks>初期値：""</remarks>
		Public Property Index() As String
			Get
				Return Me.myIndex
			End Get
			Set(ByVal value As String)
				Me.myIndex = value
			End Set
		End Property
		Private myIndex As String

		''' <summary>
		''' サイズコード
		''' </summary>
		''' <value>サイズコード</value>
		''' <returns>サイズコード</returns>
		''' <remarks>初期値：""</remarks>
		Public Property SizeCode() As String
			Get
				Return Me.mySizeCode
			End Get
			Set(ByVal value As String)
				Me.mySizeCode = value
			End Set
		End Property
		Private mySizeCode As String

		''' <summary>
		''' 用紙設定
		''' </summary>
		''' <value>用紙設定</value>
		''' <returns>用紙設定</returns>
		''' <remarks>初期値：""</remarks>
		Public Property Media() As String
			Get
				Return Me.myMedia
			End Get
			Set(ByVal value As String)
				Me.myMedia = value
            End Set
        End Property
        Private myMedia As String

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' These empty strings are what keep the unguarded String.Equals calls in Equals from
            ' raising NullReferenceException on a new object.
            Me.myIndex = ""
            Me.mySizeCode = ""
            Me.myMedia = ""
        End Sub

        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSizeCounterSetting
            ' Assigning the same string instances is enough for an independent copy, since a
            ' string cannot be modified after creation.
            Dim retInfo As New CSizeCounterSetting
            With retInfo
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .Media = Me.Media
            End With
            Return retInfo
        End Function
        ''' <summary>
        ''' サイズ別カウンター設定の等価判定
        ''' </summary>
        ''' <param name="objInfo">比較対象の設定</param>
        ''' <returns>True:等価 / False：非等価</returns>
        ''' <remarks></remarks>
        Public Shadows Function Equals(ByVal objInfo As CSizeCounterSetting) As Boolean
            ' Checks run Index, SizeCode, Media and stop at the first mismatch. "Plain" and
            ' "plain" differ because the comparison is ordinal. objInfo must not be Nothing.
            ' Because this method is Shadows, it is not reached through Object.Equals, so list
            ' searches on these entries match by reference.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                If Not Me.Media.Equals(.Media) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
