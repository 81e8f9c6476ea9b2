' Holds the permanent custom paper switch as the string "On" or "Off", together with a list of
' per-paper settings. Copy duplicates both, the list through its own Copy. Equals compares the
' switch first and looks at the list only when the switch is on. IsCustomPaperSetting gives a
' Boolean view of the switch and is excluded from XML serialization, so only the string is stored.
Namespace AdminSetting.Permanent
	''' <summary>
	''' Permanent
	''' </summary>
	Public Class CCustomPaper
		''' <summary>カスタム用紙</summary>		
		Private myCustomPaperSetting As String = COMMON_OFF
		''' <summary>カスタム用紙毎の設定リスト</summary>		
		Private myCustomPaperDataList As New CCustomPaperDataList

		''' <summary>
		''' The switch starts as COMMON_OFF, and the Boolean setter writes only these two values.
		''' </summary>
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		''' <summary>カスタム用紙</summary>
		Public Property CustomPaperSetting() As String
			Get
				Return myCustomPaperSetting
			End Get
			Set(ByVal value As String)
				myCustomPaperSetting = value
			End Set
		End Property
		''' <summary>カスタム用紙毎の設定リスト</summary>
		Public Property CustomPaperDataList() As CCustomPaperDataList
			Get
				Return myCustomPaperDataList
			End Get
			Set(ByVal value As CCustomPaperDataList)
				myCustomPaperDataList = value
			End Set
		End Property

		''' <summary>
		''' プロパティのコピー
		''' </summary>
		Public Function Copy() As CCustomPaper
			Dim wCP As New CCustomPaper
			With wCP
				.CustomPaperSetting = Me.CustomPaperSetting
				.CustomPaperDataList = Me.CustomPaperDataList.Copy
			End With

			Return wCP
		End Function
		''' <summary>
		''' プロパティの比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CCustomPaper) As Boolean
			With objInfo
				' Ordinal, case-sensitive comparison, so "On" against "on" already returns False
				' here.
				If Not Me.CustomPaperSetting.Equals(.CustomPaperSetting) = True Then
					Return False
				End If
				' Only this side's flag is read, which is enough because the previous check proved
				' both strings equal. With both set to "Off", two instances whose lists differ
				' still count as equal. If both strings are empty, this getter rewrites Me's field
				' to "Off" while objInfo keeps the empty string.
				If Me.IsCustomPaperSetting = True Then
					If Not Me.CustomPaperDataList.Equals(.CustomPaperDataList) = True Then
						Return False
					End If
				End If
			End With

			Return True
		End Function
        ''' <summary>カスタム用紙</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCustomPaperSetting() As Boolean
            Get
                ' An empty or Nothing field is rewritten to "Off" on read, so this getter changes
                ' stored state.
                If String.IsNullOrEmpty(Me.myCustomPaperSetting) = True Then
                    Me.myCustomPaperSetting = COMMON_OFF
                End If

                ' Exact match: only "On" gives True. "on" or any other text gives False.
                If Me.myCustomPaperSetting.Equals(COMMON_ON) = True Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myCustomPaperSetting = COMMON_ON
                Else
                    Me.myCustomPaperSetting = COMMON_OFF
                End If
            End Set
        End Property

	End Class
End Namespace
