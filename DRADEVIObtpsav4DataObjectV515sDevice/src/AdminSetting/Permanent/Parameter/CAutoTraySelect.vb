' Holds the automatic tray selection setting: a text enable flag, a CEachTray object and a
' CPriorityTrayCollection, both created with New. Copy copies the flag and takes each child's own
' Copy, and Equals compares the flag ordinally before deferring to each child's Equals, stopping
' at the first mismatch.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' オート用紙選択設定クラス
    ''' </summary>
    ''' <remarks></remarks>
	Public Class CAutoTraySelect

		''' <summary>有効無効</summary>
		Private myEnable As String = "False"

		''' <summary>各給紙段</summary>
		Private myEachTray As New CEachTray

		''' <summary>各給紙段</summary>
		Private myPriorityTrayList As New CPriorityTrayCollection


		''' <summary>有効無効</summary>
		Public Property Enable() As String
			Get
				' Defaults to the text "False"; case differences count as unequal in Equals.
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

		''' <summary>各給紙段</summary>
		Public Property EachTray() As CEachTray
			Get
				' Returned as held; Copy and Equals rely on it being non-Nothing.
				Return myEachTray
			End Get
			Set(ByVal value As CEachTray)
				myEachTray = value
			End Set
		End Property

		''' <summary>各給紙段</summary>
		Public Property PriorityTrayList() As CPriorityTrayCollection
			Get
				Return myPriorityTrayList
			End Get
			Set(ByVal value As CPriorityTrayCollection)
				myPriorityTrayList = value
			End Set
		End Property
		

		''' <summary>
		''' インスタンスをコピーする
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Copy() As CAutoTraySelect
			Dim objInstance As New CAutoTraySelect
			With objInstance
				.Enable = Me.Enable
				' Comes from the collection's own Copy, so how deeply it is duplicated depends on
				' that class.
				.EachTray = Me.EachTray.Copy
				.PriorityTrayList = Me.PriorityTrayList.Copy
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
		Public Overloads Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean
			' objInfo must not be Nothing; order is Enable, EachTray, PriorityTrayList.
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then
					Return False
				ElseIf Me.EachTray.Equals(.EachTray) = False Then
					Return False
				ElseIf Me.PriorityTrayList.Equals(.PriorityTrayList) = False Then
					Return False
				End If
			End With
			' True only when the flag and both children matched.
			Return True
		End Function

	End Class
End Namespace
