' Holds a name and code pair serialised under the XML type name Version. Copy produces a new
' object with the same strings and Equals compares both fields. The constructor's empty strings
' keep Equals from failing on a new object.
Namespace AdminSetting.DetailInfo

    <Xml.Serialization.XmlType(TypeName:="Version")> _
    Public Class CVersion

#Region "const"

#End Region

#Region "private members"

        Private myName As String
		Private myCode As String

#End Region

#Region "property"

		Public Property Name() As String
			Get
				Return myName
			End Get
			Set(ByVal value As String)
				myName = value
			End Set
		End Property

		Public Property Code() As String
			Get
				Return myCode
			End Get
			Set(ByVal value As String)
				myCode = value
			End Set
		End Property

#End Region
		#Region "constructor"

			Public Sub New()
				Name = ""
				Code = ""
			End Sub

#End Region

#Region "method"

			Public Function Copy() As CVersion
				Dim objState As New CVersion
				With objState
					.Name = Me.Name
					.Code = Me.Code
				End With
				Return objState
			End Function

			''' <summary>
			''' Case-sensitive, with Name checked before Code. A Nothing argument raises
			''' NullReferenceException.
			''' </summary>
			Public Function Equals(ByVal objInfo As CVersion) As Boolean
				With objInfo
					If Not Me.Name.Equals(.Name) Then
						Return False
					End If
					If Not Me.Code.Equals(.Code) Then
						Return False
					End If
				End With
				Return True
			End Function

#End Region

	End Class
End Namespace
