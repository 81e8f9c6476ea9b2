' Holds the settings of one header or footer: a free text string plus five child objects for the
' distribution number, date/time, user track name, serial number and job number. The constructor
' creates every child, Copy clones each child through its own Copy, and Equals compares each
' through its own Equals in the same order. A member added to the class must therefore be added to
' all three.
Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    ''' ヘッダフッダ 用クラス
    ''' </summary>
	Public Class CHeaderFooter

#Region "Declaration"
        ''' <summary>
        ''' Starts empty and is compared ordinally, so a trailing space or a change of case makes
        ''' two instances unequal.
        ''' </summary>
        Private myStringCharacter As String
        Private myDistributionNumber As CHeaderFooterDistributionNumber
        Private myDateTime As CHeaderFooterDateTime
        Private myUserTrackName As CHeaderFooterUserTrackName
        Private mySerialNumber As CHeaderFooterSerialNumber
		Private myJobNumber As CHeaderFooterJobNumber
#End Region

#Region "Field"
		''' <summary>
		''' 文字列
		''' </summary>
		Public Property StringCharacter() As String
			Get
				Return Me.myStringCharacter
			End Get
			Set(ByVal Value As String)
				Me.myStringCharacter = Value
			End Set
		End Property

		''' <summary>
		''' 配信番号
		''' </summary>
		Public Property DistributionNumber() As CHeaderFooterDistributionNumber
			Get
				Return Me.myDistributionNumber
			End Get
			Set(ByVal Value As CHeaderFooterDistributionNumber)
				Me.myDistributionNumber = Value
			End Set
		End Property

		''' <summary>
		''' 日付/時刻
		''' </summary>
		Public Property DateTime() As CHeaderFooterDateTime
			Get
				Return Me.myDateTime
			End Get
			Set(ByVal Value As CHeaderFooterDateTime)
				Me.myDateTime = Value
			End Set
		End Property

		''' <summary>
		''' ユーザー追跡名
		''' </summary>
		Public Property UserTrackName() As CHeaderFooterUserTrackName
			Get
				Return Me.myUserTrackName
			End Get
			Set(ByVal Value As CHeaderFooterUserTrackName)
				Me.myUserTrackName = Value
			End Set
		End Property

		''' <summary>
		''' シリアル番号
		''' </summary>
		Public Property SerialNumber() As CHeaderFooterSerialNumber
			Get
				Return Me.mySerialNumber
			End Get
			Set(ByVal Value As CHeaderFooterSerialNumber)
				Me.mySerialNumber = Value
			End Set
		End Property

		''' <summary>
		''' ジョブ番号
		''' </summary>
		Public Property JobNumber() As CHeaderFooterJobNumber
            Get
				Return Me.myJobNumber
			End Get
			Set(ByVal Value As CHeaderFooterJobNumber)
				Me.myJobNumber = Value
			End Set
		End Property

#End Region

#Region "Constractor"
		''' <summary>
		''' Every child is created here, so Copy and Equals can call into them without checks.
		''' Setting a child to Nothing afterwards makes both methods raise NullReferenceException.
		''' </summary>
		Public Sub New()
			myStringCharacter = ""
			myDistributionNumber = New CHeaderFooterDistributionNumber
			myDateTime = New CHeaderFooterDateTime
			myUserTrackName = New CHeaderFooterUserTrackName
			mySerialNumber = New CHeaderFooterSerialNumber
			myJobNumber = New CHeaderFooterJobNumber
		End Sub
#End Region

#Region "Method"
		''' <summary>
		''' ディープコピー
		''' </summary>
		''' <returns>自身の複製</returns>
		Public Function Copy() As CHeaderFooter
			' The children made by this new instance's constructor are discarded as each is
			' replaced by the matching source child's Copy.
			Dim objResult As New CHeaderFooter
			With objResult
				' The string is shared by reference, which is enough because strings are
				' immutable.
				.StringCharacter = Me.StringCharacter
				.DistributionNumber = Me.DistributionNumber.Copy()
				.DateTime = Me.DateTime.Copy()
				.UserTrackName = Me.UserTrackName.Copy()
				.SerialNumber = Me.SerialNumber.Copy()
				.JobNumber = Me.JobNumber.Copy()
			End With
			Return objResult
		End Function

		''' <summary>
		''' 比較
		''' </summary>
		''' <param name="objInfo">比較相手</param>
		''' <returns>true / false (同一である / ない)</returns>
		Public Overloads Function Equals(ByVal objInfo As CHeaderFooter) As Boolean
			'オブジェクト内の項目を比較
			With objInfo
				' The first mismatch returns False. The text is compared ordinally, and each child
				' is compared by calling its Equals with objInfo's matching child. A Nothing
				' objInfo raises NullReferenceException.
				If Not Me.StringCharacter.Equals(.StringCharacter) Then
					Return False
				End If
				If Not Me.DistributionNumber.Equals(.DistributionNumber) Then
					Return False
				End If
				If Not Me.DateTime.Equals(.DateTime) Then
					Return False
				End If
				If Not Me.UserTrackName.Equals(.UserTrackName) Then
					Return False
				End If
				If Not Me.SerialNumber.Equals(.SerialNumber) Then
					Return False
				End If
				If Not Me.JobNumber.Equals(.JobNumber) Then
					Return False
				End If
			End With
			' Reached only when the text and all five children matched.
			Return True
		End Function
#End Region

	End Class

End Namespace
