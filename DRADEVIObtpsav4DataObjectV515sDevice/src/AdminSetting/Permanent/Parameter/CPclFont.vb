Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' PCL Font クラスです.
	''' </summary>
	''' <remarks></remarks>
	Public Class CPclFont


        ''' <summary>
        ''' FontType(Resident or Download)設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property FontType() As String
			Get
				Return myFontType
			End Get
			Set(ByVal value As String)
				myFontType = value
			End Set
		End Property
		''' <summary>
		''' All seven values default to empty text, so two new instances compare equal.
		''' </summary>
		Private myFontType As String = ""

		''' <summary>
		''' Point設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Point() As String
			Get
				Return myPoint
			End Get
			Set(ByVal value As String)
				myPoint = value
			End Set
		End Property
		''' <summary>
		''' Point and Pitch are kept as text and are never parsed or range-checked in this class.
		''' </summary>
		Private myPoint As String = ""

		''' <summary>
		''' Pitch設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Pitch() As String
			Get
				Return myPitch
			End Get
			Set(ByVal value As String)
				myPitch = value
			End Set
		End Property
		Private myPitch As String = ""

		''' <summary>
		''' Unit設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Unit() As String
			Get
				Return myUnit
			End Get
			Set(ByVal value As String)
				myUnit = value
			End Set
		End Property
		Private myUnit As String = ""

		''' <summary>
		''' Symbol設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Symbol() As String
			Get
				Return mySymbol
			End Get
			Set(ByVal value As String)
				mySymbol = value
			End Set
		End Property
		Private mySymbol As String = ""

		''' <summary>
		''' Symbol(Typeface)設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Typeface() As String
			Get
				Return myTypeface
			End Get
			Set(ByVal value As String)
				myTypeface = value
			End Set
		End Property
		Private myTypeface As String = ""

		''' <summary>
		''' Download Font ID設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property DownloadFontID() As String
            Get
                Return myDownloadFontID
            End Get
            Set(ByVal value As String)
                myDownloadFontID = value
            End Set
        End Property
        ''' <summary>
        ''' DownloadFontID is stored whatever FontType holds. Nothing here ties the two values
        ''' together.
        ''' </summary>
        Private myDownloadFontID As String = ""


        ''' <summary>
        ''' オブジェクトの内容をコピーするメソッド
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPclFont
            Dim obj As New CPclFont

            With obj
                ' All fields are strings, so this field-by-field copy shares no mutable state with
                ' the source.
                .FontType = Me.FontType
                .Point = Me.Point
                .Pitch = Me.Pitch
                .Unit = Me.Unit
                .Symbol = Me.Symbol
                .Typeface = Me.Typeface
                .DownloadFontID = Me.DownloadFontID
            End With

            Return obj
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較するメソッド
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPclFont) As Boolean
            With objInfo
                ' The seven fields are compared in declaration order as ordinal text, and the
                ' first mismatch returns False. objInfo must not be Nothing.
                If Not Me.FontType.Equals(.FontType) Then
                    Return False
                End If

                If Not Me.Point.Equals(.Point) Then
                    Return False
                End If

                If Not Me.Pitch.Equals(.Pitch) Then
                    Return False
                End If

                If Not Me.Unit.Equals(.Unit) Then
                    Return False
                End If

                If Not Me.Symbol.Equals(.Symbol) Then
                    Return False
                End If

                If Not Me.Typeface.Equals(.Typeface) Then
                    Return False
                End If

                If Not Me.DownloadFontID.Equals(.DownloadFontID) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
