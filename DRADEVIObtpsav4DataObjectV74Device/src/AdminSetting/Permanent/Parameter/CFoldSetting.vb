Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' Fold settings kept as text values.
	''' </summary>
	<System.Serializable()> _
	Public Class CFoldSetting

		#Region "Const"
		Private Const COMMON_ON As String = "On"
		Private Const COMMON_OFF As String = "Off"

		Private Const FoldKind_CenterFold As String = "CenterFold"
		Private Const FoldKind_LetterFold As String = "LetterFold"

		Private Const FoldUnit_PartUnit As String = "PartUnit"
		Private Const FoldUnit_Single As String = "Single"
		Private Const FoldUnit_PageUnit As String = "PageUnit"
#End Region

#Region "Variable"

		''' <summary>
		''' FoldKind starts as "Off", not as one of the FoldKind constants. FoldUnit starts as
		''' "PartUnit" and FoldPage as "1".
		''' </summary>
		Private myFoldKind As String = COMMON_OFF
		Private myFoldUnit As String = FoldUnit_PartUnit
		Private myFoldPage As String = "1"
#End Region

#Region "Property"
		Public Property FoldKind() As String
			Get
				Return myFoldKind
			End Get
			Set(ByVal Value As String)
                myFoldKind = Value
			End Set
		End Property

		Public Property FoldUnit() As String
			Get
				Return myFoldUnit
			End Get
			Set(ByVal Value As String)
                myFoldUnit = Value
			End Set
		End Property

		Public Property FoldPage() As String
			Get
				Return myFoldPage
			End Get
			Set(ByVal Value As String)
				myFoldPage = Value
			End Set
		End Property

#End Region

#Region "New"
		''' <summary>
		''' Constructorメソッド
		''' </summary>
		Public Sub New()
		End Sub
#End Region

#Region "COPY/Equals"
		''' <summary>
		''' 自身の内容をコピーした新しいインスタンスを生成する
		''' </summary>
		Public Function Copy() As CFoldSetting
			Dim objLDAPInfoCopy As New CFoldSetting()

			With objLDAPInfoCopy
				.FoldKind = Me.FoldKind
				.FoldUnit = Me.FoldUnit
				.FoldPage = Me.FoldPage
			End With
			Return objLDAPInfoCopy
		End Function
		''' <summary>
		''' 値の比較を行う
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CFoldSetting) As Boolean
			With objInfo
				' Case-sensitive text comparison, so FoldPage "1" and "01" are different.
				If Me.FoldKind.Equals(.FoldKind) = False Then
					Return False
				End If
				If Me.FoldUnit.Equals(.FoldUnit) = False Then
					Return False
				End If
				If Me.FoldPage.Equals(.FoldPage) = False Then
					Return False
				End If
			End With
			Return True
		End Function
#End Region
    End Class
End Namespace
