Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' Next Job Reset 情報クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CNextJobReset
        ''' <summary>Stapleプロパティ </summary>
        Private myStaple As String
        ''' <summary>Directionプロパティ </summary>
        Private myDirection As String
        ''' <summary>Sendプロパティ </summary>
        Private mySend As String

		''' <summary>
		''' Stapleプロパティ
		''' </summary>
		''' <value>Staple</value>
		''' <returns>Staple</returns>
		''' <remarks></remarks>
		Public Property Staple() As String
			Get
                Return Me.myStaple
			End Get
			Set(ByVal value As String)
                Me.myStaple = value
			End Set
		End Property

		''' <summary>
		''' Directionプロパティ
		''' </summary>
		''' <value>Direction</value>
		''' <returns>Direction</returns>
		''' <remarks></remarks>
		Public Property Direction() As String
			Get
                Return Me.myDirection
			End Get
			Set(ByVal value As String)
                Me.myDirection = value
			End Set
		End Property

		''' <summary>
		''' Sendプロパティ
		''' </summary>
		''' <value>Send</value>
		''' <returns>Send</returns>
		''' <remarks></remarks>
		Public Property Send() As String
			Get
                Return Me.mySend
			End Get
			Set(ByVal value As String)
                Me.mySend = value
			End Set
		End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All three values start as empty strings, not Nothing, so Equals can call
            ' String.Equals on them.
            Staple = ""
            Direction = ""
            Send = ""
        End Sub

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>情報クラスのコピーインスタンス</returns>
		''' <remarks></remarks>
		''' <history>	2005/09/13	作成</history>
		Public Function Copy() As CNextJobReset
			Dim objNextJobReset As New CNextJobReset

			With objNextJobReset
				' Strings are immutable, so copying the references gives a copy that stays
				' independent of this instance.
				.Staple = Me.Staple
				.Direction = Me.Direction
				.Send = Me.Send
			End With

			Copy = objNextJobReset
			objNextJobReset = Nothing
		End Function

		''' <summary>
		''' 同一性チェックメソッド
		''' </summary>
		''' <returns>True:同一　False:相違</returns>
		''' <remarks></remarks>
		''' <history>	2005/09/13	作成</history>
		Public Overloads Function Equals(ByVal objInfo As CNextJobReset) As Boolean
			' Each field is compared ordinally and case-sensitively. A Nothing argument throws
			' NullReferenceException. A Nothing field on the argument only gives False, but a
			' Nothing field on this instance throws.
			With objInfo
				If Not Me.Staple.Equals(.Staple) Then
					Return False
				End If
				If Not Me.Direction.Equals(.Direction) Then
					Return False
				End If
				If Not Me.Send.Equals(.Send) Then
					Return False
				End If
			End With

			Equals = True
		End Function

	End Class
End Namespace
