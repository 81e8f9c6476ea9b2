' Holds three text values describing a controller (type, name and version) as an XML-serializable
' record under a fixed XML namespace. The constructor sets each value to an empty string, Copy
' builds a field-by-field duplicate, and Equals compares the values one by one.
Namespace AdminSetting.DetailInfo.Parameter


    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerInfo


#Region "const"

#End Region

#Region "private members"

        ''' <summary>
        ''' All three fields start as empty strings from the constructor, so Equals can call
        ''' String.Equals on them; a field set to Nothing makes Equals throw.
        ''' </summary>
        Private myType As String
        Private myName As String
        Private myVersion As String

#End Region

#Region "property"

		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal value As String)
				myType = value
			End Set
		End Property

		Public Property Name() As String
			Get
				Return myName
			End Get
			Set(ByVal value As String)
				myName = value
			End Set
		End Property

		Public Property Version() As String
			Get
				Return myVersion
			End Get
			Set(ByVal value As String)
				myVersion = value
			End Set
		End Property

#End Region
		#Region "constructor"

        Public Sub New()
            Type = ""
            Name = ""
            Version = ""
        End Sub

#End Region

#Region "method"

		Public Function Copy() As CControllerInfo
			Dim objState As New CControllerInfo
			With objState
				.Type = Me.Type
				.Name = Me.Name
				.Version = Me.Version
			End With
			Return objState
		End Function

		Public Function Equals(ByVal objInfo As CControllerInfo) As Boolean
			With objInfo
				' Comparison is ordinal and case-sensitive and returns False at the first
				' mismatch, so versions "1.0" and "1.00" count as different.
				If Not Me.Type.Equals(.Type) Then
					Return False
				End If
				If Not Me.Name.Equals(.Name) Then
					Return False
				End If
				If Not Me.Version.Equals(.Version) Then
					Return False
				End If
			End With
			Return True
		End Function

#End Region


    End Class
End Namespace
