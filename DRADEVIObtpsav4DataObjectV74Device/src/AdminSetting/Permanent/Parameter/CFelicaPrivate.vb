Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' Card reader driver data, held entirely as text.
	''' </summary>
	<System.Serializable()> _
	Public Class CFelicaPrivate

#Region "Variable"
		''' <summary>
		''' Both start non-Nothing because Equals calls .Equals on them. BinarySize is compared as
		''' text, so "0" and "00" differ.
		''' </summary>
		Private myBinarySize As String = "0"
		Private myLoadableDriverData As String = ""
#End Region

#Region "Property"
		Public Property BinarySize() As String
			Get
				Return myBinarySize
			End Get
			Set(ByVal Value As String)
				myBinarySize = Value
			End Set
		End Property

		Public Property LoadableDriverData() As String
			Get
				Return myLoadableDriverData
			End Get
			Set(ByVal Value As String)
				myLoadableDriverData = Value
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
		Public Function Copy() As CFelicaPrivate
			' Both values are strings, so assigning them is a full copy.
			Dim objLDAPInfoCopy As New CFelicaPrivate()

			With objLDAPInfoCopy
				.BinarySize = Me.BinarySize()
				.LoadableDriverData = Me.LoadableDriverData()
			End With
			Return objLDAPInfoCopy
		End Function
		''' <summary>
		''' 値の比較を行う
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CFelicaPrivate) As Boolean
			With objInfo
				If Me.BinarySize().Equals(.BinarySize()) = False Then
					Return False
				End If
				If Me.LoadableDriverData().Equals(.LoadableDriverData()) = False Then
					Return False
				End If
			End With
			Return True
		End Function
#End Region

	End Class
End Namespace
