' Holds no settings: Copy returns a fresh empty instance and Equals returns True without reading
' its argument, so every pair of these objects compares equal.
Option Strict On

Imports System
Imports System.Xml.Serialization

Namespace Address.Parameter
	<XmlType(TypeName:="TintBlockWatermark")> _
	Public Class CTintBlockWatermark
		Public Function Copy() As CTintBlockWatermark
			Dim objInfo As New CTintBlockWatermark

			Return objInfo
		End Function	' Copy

		Public Overloads Function Equals(ByVal objInfo As CTintBlockWatermark) As Boolean
			With objInfo

				Return True
			End With
		End Function	' Equals


	End Class	' TintBlockWatermark
End Namespace
