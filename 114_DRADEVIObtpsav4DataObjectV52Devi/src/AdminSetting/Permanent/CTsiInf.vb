' Holds TSI settings: an enable flag kept as text, the action taken when received data names a box
' that does not exist, and a CTsiSetting object exposed through the SetTsiInf property. Copy
' copies both strings and takes SetTsiInf.Copy for the nested object. Equals compares the two
' strings ordinally and then defers to CTsiSetting's Equals, stopping at the first mismatch.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter

#End Region

Namespace AdminSetting.Permanent
	Public Class CTsiInf

		''' <summary>
		''' 有効無効フラグ
		''' </summary>
		''' <remarks></remarks>
		Private myEnable As String = "False"

        ''' <summary>
        ''' 指定BOXが存在しないデータを受信時の処理
        ''' </summary>
        ''' <remarks></remarks>
        Private myNotExistSpecifiedBox As String = "Print"

		''' <summary>
		''' TSI設定
		''' </summary>
		''' <remarks></remarks>
		Private myTsiSetting As New CTsiSetting

		''' <summary>有効無効フラグ</summary>
		Public Property Enable() As String
			Get
				' Defaults to the text "False"; nothing in this class parses it, and Equals
				' compares it case-sensitively.
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

        ''' <summary>指定BOXが存在しないデータを受信時の処理</summary>
        Public Property NotExistSpecifiedBox() As String
            Get
                ' Defaults to "Print"; any other text is stored and compared as given.
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                myNotExistSpecifiedBox = value
            End Set
        End Property

		''' <summary>TSI設定</summary>
		Public Property SetTsiInf() As CTsiSetting
			Get
				' The CTsiSetting is created with New at construction, so this is non-Nothing
				' unless a caller assigns Nothing, which Copy and Equals cannot handle.
				Return myTsiSetting
			End Get
			Set(ByVal value As CTsiSetting)
				myTsiSetting = value
			End Set
		End Property


		''' <summary>
		''' インスタンスをコピーする
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CTsiInf
			' Both strings and the nested object are overwritten below, so the defaults of the new
			' instance do not survive.
			Dim objInstance As CTsiInf = New CTsiInf()
			With objInstance
				.Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                ' Uses CTsiSetting's own Copy instead of sharing this instance's object.
                .SetTsiInf = Me.SetTsiInf.Copy
			End With
			Return objInstance
		End Function


		''' <summary>
		''' 内容が等しいかをチェックする
		''' </summary>
		''' <param name="objInfo">対象</param>
		''' <returns>
		'''   true  = 等しい
		'''   false = 等しくない
		''' </returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CTsiInf) As Boolean
			' objInfo must not be Nothing; the order is Enable, NotExistSpecifiedBox, SetTsiInf.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then
					Return False
                ElseIf Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) = False Then
                    Return False
                ElseIf Me.SetTsiInf.Equals(.SetTsiInf) = False Then
                    Return False

				End If
			End With
			' Reached only when both strings and the nested settings matched.
			Return True
		End Function

	End Class
End Namespace
