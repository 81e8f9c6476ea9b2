Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace parameter

''' <summary>
''' The class of flatbed size
''' </summary>
Public Class CFlatbed
	''' <summary>
	''' The maximum size of the flatbed
	''' </summary>
	<XmlElement(ElementName:="MaxSize", Form:=XmlSchemaForm.Unqualified)> _
	Public MaxSize As CSimpleSize

	''' <summary>
	''' The minimum size of the flatbed
	''' </summary>
	<XmlElement(ElementName:="MinSize", Form:=XmlSchemaForm.Unqualified)> _
	Public MinSize As CSimpleSize

	''' <summary>
	''' The Constructor of CFlatbed.
	''' </summary>
	Public Sub New()
		' MaxSize and MinSize get separate instances, so editing one bound never changes the
		' other.
		MaxSize = New CSimpleSize()
		MinSize = New CSimpleSize()
	End Sub

End Class

End Namespace
