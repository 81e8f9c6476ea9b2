' Holds two text settings, Installed and Type, serialised under the XML type name Adf. Neither is
' parsed, so whatever text the caller stores is kept as is. Copy returns a new object with the
' same strings, and Equals compares both fields.
Namespace AdminSetting.DetailInfo.Parameter
    <Xml.Serialization.XmlType(TypeName:="Adf")>
   Public Class CAdf

#Region "const"

#End Region

#Region "private members"

		Private myInstalled As String
		Private myType As String

#End Region

#Region "property"

		Public Property Installed() As String
			Get
				Return myInstalled
			End Get
			Set(ByVal value As String)
				myInstalled = value
			End Set
		End Property

		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal value As String)
				myType = value
			End Set
		End Property

#End Region
    #Region "constructor"

        Public Sub New()
            Installed = ""
            Type = ""
        End Sub

#End Region

#Region "method"

		Public Function Copy() As CAdf
			Dim objState As New CAdf
			With objState
				.Installed = Me.Installed
				.Type = Me.Type
			End With
			Return objState
		End Function

		''' <summary>
		''' Ordinal and case-sensitive, so "on" and "On" count as different. objInfo must be
		''' non-null.
		''' </summary>
		Public Function Equals(ByVal objInfo As CAdf) As Boolean
			With objInfo
				If Not Me.Installed.Equals(.Installed) Then
					Return False
				End If
				If Not Me.Type.Equals(.Type) Then
					Return False
				End If
			End With
			Return True
		End Function

#End Region


	End Class
End Namespace
