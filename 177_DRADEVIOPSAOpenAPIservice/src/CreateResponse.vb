' Response bodies that XmlSerializer maps to and from XML, one class per service operation, with
' every child written as an unqualified element. Every class except CAppResGetDeviceCapability has
' a Result element holding a CResult. Most also carry the identifier or data the operation
' returns, such as a box, track, abbreviation or auth number. When a reply is read, a missing
' element leaves the field at its initial value. Fields created with New or set to an empty array
' are therefore never Nothing, while uninitialized arrays stay Nothing when absent.
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.PSA.OpenAPI.service.parameter

Public Class CAppResEnterDeviceLock

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
End Class
Public Class CAppResExitDeviceLock

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
End Class
Public Class CAppResEnterPreHeat

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
End Class
Public Class CAppResExitPreHeat

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
End Class
''' <summary>
''' Has no members, so it maps to an element with no children, and reading a reply fills nothing.
''' </summary>
Public Class CAppResGetDeviceCapability

End Class
Public Class CAppResGetBoxInfoDetails

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public BoxInfo As New CBoxInfo2
End Class

Public Class CAppResGetAbbr

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    ''' <summary>
    ''' Not initialized, so this stays Nothing and no AbbrList element is written until an array is
    ''' assigned. A reply without an AbbrList element also leaves it Nothing, so check it before
    ''' looping.
    ''' </summary>
    <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="Abbr", Type:=GetType(CAbbr), Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AbbrList() As CAbbr
End Class
Public Class CAppResGetAbbrStructure

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AbbrStructure As New CAbbrStructure
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public GroupAbbrStructure As New CGroupAbbrStructure
End Class
Public Class CAppResGetAuthCapability

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    ''' <summary>
    ''' Integer is a value type, so these elements are always written, as 0 when nothing set them. A
    ''' reply that omits them also leaves 0.
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public MaxEntry As Integer
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public MaxUserAddress As Integer
End Class
Public Class CAppResGetBoxList

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
   Public Result As New CResult
    ''' <summary>
    ''' Starts as a zero-length array, so a reply with no boxes still serializes as an empty
    ''' BoxInfoList element instead of being omitted. Loops over it need no Nothing check unless
    ''' code assigns Nothing.
    ''' </summary>
    <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="BoxInfo", Type:=GetType(CBoxInfo2), Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public BoxInfoList() As CBoxInfo2 = New CBoxInfo2() {}
End Class
Public Class CAppResGetCounterInfo

    ''' <summary>
    ''' Each ElementName repeats its field name, so the XML matches what default naming would
    ''' produce. Renaming a field here leaves the element name unchanged.
    ''' </summary>
    <XmlElement(ElementName:="Result", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(ElementName:="RequestItem", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String
    <XmlElement(ElementName:="UserCounterInfo", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public UserCounterInfo As New CUserCounterInfo
    <XmlElement(ElementName:="BySize", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public BySize As New CBySize
    ''' <summary>
    ''' Each of the four lists holds CCommonCounterInfo items. Each list is wrapped in an element
    ''' named after its field, and its items are named TroubleCounterInfo, JamCounterInfo,
    ''' LifeCounterInfo or PmCounterInfo.
    ''' </summary>
    <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="TroubleCounterInfo", Type:=GetType(CCommonCounterInfo), Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public TroubleCounterInfoList As New CCommonCounterInfoCollection
    <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="JamCounterInfo", Type:=GetType(CCommonCounterInfo), Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public JamCounterInfoList As New CCommonCounterInfoCollection
    <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="LifeCounterInfo", Type:=GetType(CCommonCounterInfo), Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public LifeCounterInfoList As New CCommonCounterInfoCollection
    <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="PmCounterInfo", Type:=GetType(CCommonCounterInfo), Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public PmCounterInfoList As New CCommonCounterInfoCollection
    ''' <summary>
    ''' Long is a value type, so MaintenanceCounter is always written, as 0 when no count was set.
    ''' </summary>
    <XmlElement(ElementName:="MaintenanceCounter", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public MaintenanceCounter As Long
End Class
Public Class CAppResGetDeviceInfo

    <XmlElement(ElementName:="Result", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(ElementName:="RequestItem", Form:=Schema.XmlSchemaForm.Unqualified)> _
     Public RequestItem As String
    <XmlElement(ElementName:="Company", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Company As String
    <XmlElement(ElementName:="ProductName", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public ProductName As String
    <XmlElement(ElementName:="ProductID", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public ProductID As String
    ''' <summary>
    ''' The field is named OptionInfo, but the ElementName makes it read and written as an Option
    ''' element, so renaming the field does not change the XML.
    ''' </summary>
    <XmlElement(ElementName:="Option", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public OptionInfo As New COption
    <XmlElement(ElementName:="SupportFunction", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public SupportFunction As New CSupportFunction

End Class
Public Class CAppResGetBoxJobList
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public BoxID As String
    ''' <summary>
    ''' Starts as an empty array, like BoxInfoList, so a box with no jobs yields an empty
    ''' BoxJobInfoList element rather than none.
    ''' </summary>
    <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="BoxJobInfo", Type:=GetType(CBoxJobInfo), Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public BoxJobInfoList() As CBoxJobInfo = New CBoxJobInfo() {}
End Class
''' <summary>
''' SoapType takes effect only when the serializer is built from SOAP-encoded type mappings, where
''' it places this type in the namespace given. Plain literal XML serialization ignores it.
''' </summary>
<Xml.Serialization.SoapType(Namespace:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppResConfirmAdmin

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult

End Class
Public Class CAppResConfirmBoxPassword

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public BoxID As String
End Class
Public Class CAppResConfirmTrack

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
     Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
     Public TrackID As String
End Class
Public Class CAppResDeleteTrack

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public TrackID As String

End Class
Public Class CAppResClearTrackCounter
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public TrackID As String
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public TrackName As String
End Class
''' <summary>
''' Uses the same SoapType namespace as CAppResConfirmAdmin. The CAuthSetting object is created up
''' front, so its element is written even when nothing fills it.
''' </summary>
<Xml.Serialization.SoapType(Namespace:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppResGetAuthSetting
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AuthSetting As New CAuthSetting
End Class
Public Class CAppResConfirmConnect

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
End Class
Public Class CAppResCreateBox

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public BoxID As String
End Class
Public Class CAppResDeleteBox

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public BoxID As String
End Class
Public Class CAppResChangeBoxMode

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public BoxID As String
End Class
Public Class CAppResChangeBoxOwner

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public BoxID As String
End Class
Public Class CAppResDeleteAbbr

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AbbrNo As String
End Class
Public Class CAppResDeleteGroupAbbr

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public GroupAbbrNo As String
End Class
Public Class CAppResClearAuthCounter

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AuthUserType As String
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AuthNo As String
End Class
<Xml.Serialization.SoapType(Namespace:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppResGetAuthCounter

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
     Public Result As New CResult
    ''' <summary>
    ''' Starts as Nothing, like AbbrList, so a reply without this element leaves it Nothing, while
    ''' an empty wrapper element yields a zero-length array.
    ''' </summary>
    <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="AuthCounter", Type:=GetType(CAuthCounter), Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AuthCounterList() As CAuthCounter
End Class
Public Class CAppResChangeUserAuthPassword

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Result As New parameter.CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AuthNo As String
End Class
Public Class CAppResDeleteProgramKey

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
     Public Result As New parameter.CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public KeyNo As String
End Class
<Xml.Serialization.SoapType(Namespace:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppResConfirmUserAuth

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
       Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
       Public AuthNo As String
End Class
Public Class CAppResDeleteUserAuthSetting

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
     Public Result As New CResult
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AuthNo As String
End Class
