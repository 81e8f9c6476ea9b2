Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' Paper 用紙情報クラスです.
	''' </summary>
	''' <remarks></remarks>
	Public Class CPaperCapability

        ''' <summary>
        ''' A3W 設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property FaxOriginalWidth1() As String
			Get
				Return myFaxOriginalWidth1
			End Get
			Set(ByVal value As String)
				myFaxOriginalWidth1 = value
			End Set
		End Property
		''' <summary>
		''' Boolean True converts to the text "True". FaxOriginalWidth1 starts as "True", while
		''' Width2 and Width3 start as "False".
		''' </summary>
		Private myFaxOriginalWidth1 As String = True

		''' <summary>
		''' A4 設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property FaxOriginalWidth2() As String
            Get
                Return myFaxOriginalWidth2
            End Get
            Set(ByVal value As String)
                myFaxOriginalWidth2 = value
            End Set
        End Property
        Private myFaxOriginalWidth2 As String = False

        ''' <summary>
        ''' B4 設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxOriginalWidth3() As String
            Get
                Return myFaxOriginalWidth3
            End Get
            Set(ByVal value As String)
                myFaxOriginalWidth3 = value
            End Set
        End Property
        Private myFaxOriginalWidth3 As String = False

        ''' <summary>
        ''' オブジェクトの内容をコピーするメソッド
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPaperCapability
            Dim obj As New CPaperCapability

            With obj
                ' All three fields are strings, so this field-by-field copy shares no mutable
                ' state with the source.
                .FaxOriginalWidth1 = Me.FaxOriginalWidth1
                .FaxOriginalWidth2 = Me.FaxOriginalWidth2
                .FaxOriginalWidth3 = Me.FaxOriginalWidth3
            End With

            Return obj
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較するメソッド
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPaperCapability) As Boolean
            With objInfo
                ' This is a text comparison. "True" and "true" both read as True through
                ' IsFaxOriginalWidth1 but are unequal here.
                If Not Me.FaxOriginalWidth1.Equals(.FaxOriginalWidth1) Then
                    Return False
                End If

                If Not Me.FaxOriginalWidth2.Equals(.FaxOriginalWidth2) Then
                    Return False
                End If

                If Not Me.FaxOriginalWidth3.Equals(.FaxOriginalWidth3) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' A3Wの表示状態を設定するプロパティ(XmlIgnore) 設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth1() As Boolean
            Get
                ' Reads the text as a Boolean. Text such as "On" or empty throws
                ' InvalidCastException.
                Return myFaxOriginalWidth1
            End Get
            Set(ByVal value As Boolean)
                ' Writes back "True" or "False". The IsFaxOriginalWidth properties are XmlIgnore,
                ' so only the text properties reach the XML.
                myFaxOriginalWidth1 = value
            End Set
        End Property

        ''' <summary>
        ''' A4の表示状態を設定するプロパティ(XmlIgnore) 設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth2() As Boolean
            Get
                Return myFaxOriginalWidth2
            End Get
            Set(ByVal value As Boolean)
                myFaxOriginalWidth2 = value
            End Set
        End Property

        ''' <summary>
        ''' B4の表示状態を設定するプロパティ(XmlIgnore) 設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth3() As Boolean
            Get
                Return myFaxOriginalWidth3
            End Get
            Set(ByVal value As Boolean)
                myFaxOriginalWidth3 = value
            End Set
        End Property

	End Class
End Namespace
