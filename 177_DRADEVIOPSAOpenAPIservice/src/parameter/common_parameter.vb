Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' The class of common information
''' </summary>
Public Class CFtpServer

	''' <summary>
	''' FTP server address
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Address As String


	''' <summary>
	''' FTP folder name 
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Folder As String


	''' <summary>
	''' FTP user Id
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public User As String



	''' <summary>
	''' FTP password
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Password As String



	''' <summary>
	''' Anonymous user
	''' </summary>
	''' <remarks>(if true, Userid and Password are ignored.)</remarks>
	<System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Anonymous As Boolean


	''' <summary>
	''' Passive mode
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Passive As Boolean


	''' <summary>
	''' Use proxy server 
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Proxy As Boolean


	''' <summary>
	''' The port number
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public PortNo As Integer

End Class

''' <summary>
''' The class of function.
''' </summary>
''' <remarks>Total function is 21pcs.(Function item)</remarks>
Public Class CFunction
	' Shift 
	<System.Xml.Serialization.XmlElement(ElementName:="Shift", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Shift As Boolean
	' Mail Sorting 
	<System.Xml.Serialization.XmlElement(ElementName:="MailBin", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public MailBin As Boolean
	' Corner Staple 
	<System.Xml.Serialization.XmlElement(ElementName:="CornerStaple", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public CornerStaple As Boolean
	' Side Staple 
	<System.Xml.Serialization.XmlElement(ElementName:="SideStaple", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public SideStaple As Boolean
	' Center Staple 
	<System.Xml.Serialization.XmlElement(ElementName:="CenterStaple", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public CenterStaple As Boolean
	' 2 Punch Point
	<System.Xml.Serialization.XmlElement(ElementName:="Punch2Point", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Punch2Point As Boolean
	' 3 Punch Point
	<System.Xml.Serialization.XmlElement(ElementName:="Punch3Point", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Punch3Point As Boolean
	' 4 Punch Point
	<System.Xml.Serialization.XmlElement(ElementName:="Punch4Point", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Punch4Point As Boolean
	' Center Fold 
	<System.Xml.Serialization.XmlElement(ElementName:="CenterFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public CenterFold As Boolean
	' Multi Center Fold 
	<System.Xml.Serialization.XmlElement(ElementName:="MultiCenterFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public MultiCenterFold As Boolean
	' Z Fold 
	<System.Xml.Serialization.XmlElement(ElementName:="ZFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public ZFold As Boolean
	' Zigzag Fold 
	<System.Xml.Serialization.XmlElement(ElementName:="ZigzagFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public ZigzagFold As Boolean
	' Letter Fold 
	<System.Xml.Serialization.XmlElement(ElementName:="LetterFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public LetterFold As Boolean
	' Multi-Letter Fold 
	<System.Xml.Serialization.XmlElement(ElementName:="MultiLetterFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public MultiLetterFold As Boolean
	' Double Parallel Fold 
	<System.Xml.Serialization.XmlElement(ElementName:="DoubleParallelFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public DoubleParallelFold As Boolean
	' Magazine Folding 
	<System.Xml.Serialization.XmlElement(ElementName:="MagazineFolding", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public MagazineFolding As Boolean
	' Gate Fold 
	<System.Xml.Serialization.XmlElement(ElementName:="GateFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public GateFold As Boolean
	' Saddle Stich Bind 
	<System.Xml.Serialization.XmlElement(ElementName:="SaddleStich", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public SaddleStich As Boolean
	' Perfect Binding 
	<System.Xml.Serialization.XmlElement(ElementName:="PerfectBinding", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public PerfectBinding As Boolean
	' Cover / Insert 
	<System.Xml.Serialization.XmlElement(ElementName:="CoverInsert", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public CoverInsert As Boolean
	' Trimming 
	<System.Xml.Serialization.XmlElement(ElementName:="Trimming", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Trimming As Boolean
End Class

''' <summary>
''' This class will be obsoleted by version 3.0.4 restriction.
''' </summary>
Public Class CFtpClient
	''' <summary>
	''' FTP Client Setting
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="Enable", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Enable As Boolean


	''' <summary>
	''' Proxy Setting
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="Proxy", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Proxy As CProxy

	''' <summary>
	''' Time-out Setting
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="TimeOut", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public TimeOut As Integer

	''' <summary>
	''' Passive Mode Setting
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="PassiveMode", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public PassiveMode As Boolean

	''' <summary>
	''' Port No Setting
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="PortNo", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public PortNo As Integer

	''' <summary>
	''' The constructor of CFtpClient.
	''' </summary>
	Public Sub New()
		' Proxy starts as a fresh object so its settings can be set without a Nothing check, and
		' it is written even when Enable is False. TimeOut and PortNo default to 0 and PassiveMode
		' to False when their elements are missing, which cannot be told apart from those values
		' being sent. Element names here are fixed through ElementName, so renaming these fields
		' does not change the XML.
		Proxy = New CProxy()
	End Sub

End Class

''' <summary>
''' This class will be obsoleted by version 3.0.4 restriction.
''' </summary>
Public Class CFtpd
	''' <summary>
	''' FTP Server Setting
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="Enable", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Enable As Boolean
End Class

End Namespace
