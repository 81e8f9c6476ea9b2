' Groups a device's MIB version info and OpenAPI version info, both created at construction, under
' the DataObjectV521.Device XML namespace. Copy and Equals walk the two members in the same order,
' delegating to each member's own Copy and Equals.
Option Strict On
Option Explicit On

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device")> Public Class CDeviceVersionInf

#Region "Constructor "
	Public Sub New()

	End Sub
#End Region

	Private myMIBVersionInf As New Version.CMibVersionInf
	Public Property MIBVersionInf() As Version.CMibVersionInf
		Get
			Return myMIBVersionInf
		End Get
		Set(ByVal Value As Version.CMibVersionInf)
			myMIBVersionInf = Value
		End Set
	End Property

	Private myOpenApiVersionInf As New Version.COpenAPIVersionInf
	Public Property OpenApiVersionInf() As Version.COpenAPIVersionInf
		Get
			Return myOpenApiVersionInf
		End Get
		Set(ByVal Value As Version.COpenAPIVersionInf)
			myOpenApiVersionInf = Value
		End Set
	End Property


#Region " Function "

#Region " Copy "
	Public Function Copy() As CDeviceVersionInf
		Dim objInfo As New CDeviceVersionInf
		With objInfo
			.MIBVersionInf = Me.MIBVersionInf.Copy
			.OpenApiVersionInf = Me.OpenApiVersionInf.Copy
		End With
		Return objInfo
	End Function
#End Region

#Region " Equals "
	''' <summary>
	''' Returns False on the first differing member, and objInfo must not be Nothing because its
	''' members are read without a check. Being an overload, it leaves Equals(Object) as a reference
	''' comparison.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean

		With objInfo

			If Not Me.MIBVersionInf.Equals(.MIBVersionInf) Then
				Return False
			End If

			If Not Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) Then
				Return False
			End If

		End With
		Return True
	End Function

#End Region

#End Region
End Class
