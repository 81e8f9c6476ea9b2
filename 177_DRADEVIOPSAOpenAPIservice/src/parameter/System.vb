Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace parameter

''' <summary>
''' The class of System general setting.
''' </summary>
Public Class CGeneral
	''' <summary>
	''' Panel Reset
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public PanelReset As Integer

	''' <summary>
	''' The Energy Save Level
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public EnergySave As Integer

	''' <summary>
	''' Sleep Time
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public Sleep As Integer


	''' <summary>
	''' Priority Device
	''' </summary>
	''' <remarks>Copy::scan,print</remarks>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public PriorityDevice As String

	''' <summary>
	''' ACS Level
	''' </summary>
	''' <remarks>0:OFF, 1~5: Preset 1~5</remarks>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public AcsLevel As Integer

	''' <summary>
	''' Panel Language
	''' </summary>
	''' <remarks>Valid value as by the parameter(en,ja,ch)</remarks>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public PanelLanguage As String

	''' <summary>
	''' Dst information
	''' <remarks>Valid value as by the parameter</remarks>
	''' </summary>

	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public SummerTime As CSummerTime

	''' <summary>
	''' Length Unit
	''' </summary>
	''' <remarks>mm/inch mm/inch/pixel</remarks>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public LengthUnit As String

	''' <summary>
	''' Alert Mail
	''' </summary>
	''' <remarks>Alert mail ON OFF</remarks>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public AlertMail As CAlertMail

	''' <summary>
	''' Permission Edit Abbr of Registration
	''' </summary>
	''' <remarks>Valid value as by the parameter(
	''' 	public Edit, 
	''' 	private Edit , 
	''' 	Cannot Edit)</remarks>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public PermissionEditAbbr As String

	''' <summary>
	''' Permission Edit Title of Registration
	''' </summary>
	''' <remarks>Valid value as by the parameter(
	''' 	public Edit, 
	''' 	private Edit , 
	''' 	Cannot Edit)</remarks>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public PermissionEditTitle As String

	''' <summary>
	''' Permission Direct Edit of Registration
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public PermissionDirectEditAddress As String

	''' <summary>
	''' Security Level Up
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public SecurityLevelUp As Boolean

	''' <summary>
	''' Password Agreement
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public PasswordAgreement As Boolean

	''' <summary>
	''' F-Code
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public FCode As Boolean

	''' <summary>
	''' Key Mode
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public KeyMode As String

	''' <summary>
	''' The constructor of CGeneral.
	''' </summary>
	Public Sub New()
		' Nested objects are created here so a new or deserialized CGeneral never has SummerTime
		' or AlertMail as Nothing, even when the message omits them. The fields of this class name
		' no ElementName, so each XML element takes the field name; renaming a field renames the
		' element. Integer and Boolean fields missing from the XML stay 0 or False, which cannot
		' be told apart from an explicit 0 or False.
		SummerTime = New CSummerTime()
		' A separate instance is needed because the serializer fills the existing object's members
		' rather than sharing it with other settings.
		AlertMail = New CAlertMail()
	End Sub

End Class

''' <summary>
''' The class of System contact setting.
''' </summary>
Public Class CGeneralContact
	''' <summary>
	''' Site Name
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="SiteName", Form:=XmlSchemaForm.Unqualified)> _
	Public SiteName As String

	''' <summary>
	''' Information
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="Info", Form:=XmlSchemaForm.Unqualified)> _
	Public Info As String

	''' <summary>
	''' URL (Product Help)
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="ProductHelpUrl", Form:=XmlSchemaForm.Unqualified)> _
	Public ProductHelpUrl As String

	''' <summary>
	''' URL (Our Corporate)
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="CorpUrl", Form:=XmlSchemaForm.Unqualified)> _
	Public CorpUrl As String

	''' <summary>
	''' Supply Information
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="SupplyInfo", Form:=XmlSchemaForm.Unqualified)> _
	Public SupplyInfo As String


	''' <summary>
	''' Phone Number
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="PhoneNumber", Form:=XmlSchemaForm.Unqualified)> _
	Public PhoneNumber As String

	''' <summary>
	''' E-mail-Address
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="EmailAddress", Form:=XmlSchemaForm.Unqualified)> _
	Public EmailAddress As String

	''' <summary>
	''' URL to Utility Software
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="UtilityLink", Form:=XmlSchemaForm.Unqualified)> _
	Public UtilityLink As String

	''' <summary>
	''' UrL (Online Help)
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="OnlineHelpUrl", Form:=XmlSchemaForm.Unqualified)> _
	Public OnlineHelpUrl As String


End Class

''' <summary>
''' The class of System general counter information.
''' </summary>
Public Class CGeneralCounterInfo
	''' <summary>
	''' Total Counter 
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="TotalCounter", Form:=XmlSchemaForm.Unqualified)> _
	Public TotalCounter As Long

	''' <summary>
	''' Large Size Total Counter
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="LargeSizeTotalCounter", Form:=XmlSchemaForm.Unqualified)> _
	Public LargeSizeTotalCounter As Long

	''' <summary>
	''' Duplex Total Counter
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="DuplexTotalCounter", Form:=XmlSchemaForm.Unqualified)> _
	Public DuplexTotalCounter As Long

	''' <summary>
	''' Jam Total Counter
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="JamTotalCounter", Form:=XmlSchemaForm.Unqualified)> _
	Public JamTotalCounter As Long

	''' <summary>
	''' Trouble Total Counter
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="TroubleTotalCounter", Form:=XmlSchemaForm.Unqualified)> _
	Public TroubleTotalCounter As Long

	''' <summary>
	''' Original Total Counter
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="OriginalTotalCounter", Form:=XmlSchemaForm.Unqualified)> _
	Public OriginalTotalCounter As Long

	''' <summary>
	''' Paper Total Counter
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="PaperTotalCounter", Form:=XmlSchemaForm.Unqualified)> _
	Public PaperTotalCounter As Long

	''' <summary>
	''' Color Total Counter 
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="ColorTotalCounter", Form:=XmlSchemaForm.Unqualified)> _
	Public ColorTotalCounter As Long

	''' <summary>
	''' Black Total Counter
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="BwTotalCounter", Form:=XmlSchemaForm.Unqualified)> _
	Public BwTotalCounter As Long

	''' <summary>
	''' Bi-color Total Counter
	''' </summary>
	<System.Xml.Serialization.XmlElement(ElementName:="BiColorTotalCounter", Form:=XmlSchemaForm.Unqualified)> _
	Public BiColorTotalCounter As Long

End Class

''' <summary>
''' The class of System general settings.
''' </summary>
Public Class CGeneralSetting

    ''' <summary>
    ''' The Default Language of PDL Setting
    ''' </summary>
    <XmlElement(ElementName:="DefaultPdl", Form:=XmlSchemaForm.Unqualified)> _
    Public DefaultPdl As String

    ''' <summary>
    ''' The Paper Source Setting
    ''' </summary>
    <XmlElement(ElementName:="PaperSource", Form:=XmlSchemaForm.Unqualified)> _
    Public PaperSource As String

    ''' <summary>
    ''' The Duplex Setting
    ''' </summary>
    <XmlElement(ElementName:="Duplex", Form:=XmlSchemaForm.Unqualified)> _
    Public Duplex As String

    ''' <summary>
    ''' The Copies Setting
    ''' </summary>
    <XmlElement(ElementName:="Copies", Form:=XmlSchemaForm.Unqualified)> _
    Public Copies As Integer

    ''' <summary>
    ''' The Orientation Setting
    ''' </summary>
    <XmlElement(ElementName:="Orientation", Form:=XmlSchemaForm.Unqualified)> _
    Public Orientation As String

    ''' <summary>
    ''' The Paper Size Setting
    ''' </summary>
    <XmlElement(ElementName:="SizeCode", Form:=XmlSchemaForm.Unqualified)> _
    Public SizeCode As String

    ''' <summary>
    ''' The Staple Setting
    ''' </summary>
    <XmlElement(ElementName:="Staple", Form:=XmlSchemaForm.Unqualified)> _
    Public Staple As String

    ''' <summary>
    ''' The Punch Setting
    ''' </summary>
    <XmlElement(ElementName:="Punch", Form:=XmlSchemaForm.Unqualified)> _
    Public Punch As String

    ''' <summary>
    ''' The Binding Setting
    ''' </summary>
    <XmlElement(ElementName:="Binding", Form:=XmlSchemaForm.Unqualified)> _
    Public Binding As String


    ''' <summary>
    ''' The SpoolMode Setting
    ''' </summary>
    <XmlElement(ElementName:="SpoolMode", Form:=XmlSchemaForm.Unqualified)> _
    Public SpoolMode As String

    ''' <summary>
    ''' The Banner Setting
    ''' </summary>
    <XmlElement(ElementName:="Banner", Form:=XmlSchemaForm.Unqualified)> _
    Public Banner As Boolean

    ''' <summary>
    ''' The BannerPageTray Setting
    ''' </summary>
    <XmlElement(ElementName:="BannerPageTray", Form:=XmlSchemaForm.Unqualified)> _
    Public BannerPageTray As String

    ''' <summary>
    ''' The Timeout Setting
    ''' </summary>
    <XmlElement(ElementName:="CopyJobTimeOut", Form:=XmlSchemaForm.Unqualified)> _
    Public CopyJobTimeOut As Integer

    ''' <summary>
    ''' The OutputTray Setting
    ''' </summary>
    <XmlElement(ElementName:="OutputTray", Form:=XmlSchemaForm.Unqualified)> _
    Public OutputTray As String

    ''' <summary>
    ''' The OutputOrder Setting
    ''' </summary>
    <XmlElement(ElementName:="OutputOrder", Form:=XmlSchemaForm.Unqualified)> _
    Public OutputOrder As String

    ''' <summary>
    ''' The PageOrder of General Setting
    ''' </summary>
    <XmlElement(ElementName:="GeneralPageOrder", Form:=XmlSchemaForm.Unqualified)> _
    Public GeneralPageOrder As String

    ''' <summary>
    ''' The Collate Setting
    ''' </summary>
    <XmlElement(ElementName:="Collate", Form:=XmlSchemaForm.Unqualified)> _
    Public Collate As String

    ''' <summary>
    ''' The ReplacePaper Setting
    ''' </summary>
    <XmlElement(ElementName:="ReplacePaper", Form:=XmlSchemaForm.Unqualified)> _
    Public ReplacePaper As String


    ''' <summary>
    ''' The PagePerSheet Setting
    ''' </summary>
    <XmlElement(ElementName:="PagePerSheet", Form:=XmlSchemaForm.Unqualified)> _
    Public PagePerSheet As String


    ''' <summary>
    ''' The Booklet Setting
    ''' </summary>
    <XmlElement(ElementName:="Booklet", Form:=XmlSchemaForm.Unqualified)> _
    Public Booklet As String

    ''' <summary>
    ''' The PrintPositionWide Setting
    ''' </summary>
    <XmlElement(ElementName:="PrintPositionWide", Form:=XmlSchemaForm.Unqualified)> _
    Public PrintPositionWide As String

    ''' <summary>
    ''' The TrayChain Setting
    ''' </summary>
    <XmlElement(ElementName:="TrayChain", Form:=XmlSchemaForm.Unqualified)> _
    Public TrayChain As Boolean

    ''' <summary>
    ''' The Resolution Setting
    ''' </summary>
    <XmlElement(ElementName:="Resolution", Form:=XmlSchemaForm.Unqualified)> _
    Public Resolution As CResolution

    ''' <summary>
    ''' The Offset Setting
    ''' </summary>
    <XmlElement(ElementName:="Offset", Form:=XmlSchemaForm.Unqualified)> _
    Public Offset As Boolean

    ''' <summary>
    ''' The StapleTrimming Setting
    ''' </summary>
    <XmlElement(ElementName:="StapleFoldTrimming", Form:=XmlSchemaForm.Unqualified)> _
    Public StapleFoldTrimming As String

    ''' <summary>
    ''' Resolution is the only reference-typed member that is not a String. It is created here so
    ''' code can read Resolution members without a Nothing check. String settings stay Nothing when
    ''' their element is absent, and Nothing strings are left out on serialization. Copies and
    ''' CopyJobTimeOut default to 0 when missing.
    ''' </summary>
    Public Sub New()
        Resolution = New CResolution()
    End Sub
End Class

End Namespace
