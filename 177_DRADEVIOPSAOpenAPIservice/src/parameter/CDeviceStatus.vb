Imports System.Xml.Serialization
Namespace parameter

''' <summary>
''' Device Status
''' </summary>
Public Class CDeviceStatus
   ''' <summary>
   ''' Status list of the device.
   ''' </summary>
   <XmlArrayItem(ElementName:="Status", Type:=GetType(CStatus), Form:=Schema.XmlSchemaForm.Unqualified), _
          XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)> _
   Public StatusList() As CStatus = {}

End Class
End Namespace
