Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' Permissionクラスです
	''' </summary>
	''' <remarks></remarks>
	Public Class CPermission

        ''' <summary>
        ''' Fax使用時の出力設定/取得で使用します.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property FaxPrint() As String
			Get
				Return myFaxPrint
			End Get
			Set(ByVal value As String)
				myFaxPrint = value
			End Set
		End Property
		''' <summary>
		''' FaxPrint and PcPrint default to empty text. No list of allowed values is checked.
		''' </summary>
		Private myFaxPrint As String = ""

		''' <summary>
		''' PC送信使用時の出力設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PcPrint() As String
			Get
				Return myPcPrint
			End Get
			Set(ByVal value As String)
				myPcPrint = value
			End Set
		End Property
		Private myPcPrint As String = ""

		''' <summary>
		''' オブジェクトの内容をコピーするメソッド
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CPermission
			Dim obj As New CPermission

			With obj
				.FaxPrint = Me.FaxPrint
				.PcPrint = Me.PcPrint
			End With

			Return obj
		End Function

		''' <summary>
		''' オブジェクトの内容を比較するメソッド
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CPermission) As Boolean
			With objInfo
				' Both values are compared as ordinal text. objInfo must not be Nothing.
				If Not Me.FaxPrint.Equals(.FaxPrint) Then
					Return False
				End If

				If Not Me.PcPrint.Equals(.PcPrint) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
