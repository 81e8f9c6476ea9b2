' Builds and parses the SOAP envelopes the OpenAPI service exchanges, using XmlSerializer over
' attribute-mapped envelope classes. ResponseEnvelope maps an Envelope root with a Header that
' holds the response header, and a Body that holds one response payload plus an optional Fault.
' The payload is chosen from a fixed list of element-name-to-type mappings. SerializeController
' fills a RequestEnvelope or ResponseEnvelope and serializes it through a UTF-8 XmlTextWriter into
' memory, using the prefix set from getOpenAPINameSpaces; it returns bytes for requests and a
' string for responses. The extract methods run the reverse path: they deserialize an XML string
' into an envelope and return Nothing when the XML does not fit the mapping.
Option Strict On
Option Explicit On 


Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.PSA.OpenAPI.SOAP
    ''' <summary>
    ''' Serializes as the root element Envelope in the SOAP envelope namespace, which
    ''' getOpenAPINameSpaces binds to the prefix e. Header and Body are created with New, so a
    ''' freshly constructed envelope always has both and callers can assign their children directly.
    ''' </summary>
    <XmlType([Namespace]:="http://schemas.xmlsoap.org/soap/envelope/", TypeName:="Envelope"), _
     XmlRoot([Namespace]:="http://schemas.xmlsoap.org/soap/envelope/", IsNullable:=False, _
     ElementName:="Envelope")> _
 Public Class ResponseEnvelope
        ''' <summary>
        ''' Created eagerly so that MakeSoapResponse can set Header.AppResHeader without a null
        ''' check. When parsing, the serializer assigns the Header object it builds from the XML in
        ''' its place.
        ''' </summary>
        <XmlElement([Namespace]:="http://schemas.xmlsoap.org/soap/envelope/")> _
        Public Header As New soapHeader
        ''' <summary>
        ''' Created eagerly for the same reason as Header, so Body.ResponseParam and Body.Fault can
        ''' be assigned on a new envelope.
        ''' </summary>
        <XmlElement([Namespace]:="http://schemas.xmlsoap.org/soap/envelope/")> _
        Public Body As New soapBody

        'Set Header and Body of response SOAP XML.
        Public Class soapHeader
            ''' <summary>
            ''' The header element goes in the Header/OpenAPI-1-0 namespace, which is bound to the
            ''' prefix me. If it is left as Nothing, no element is emitted, because IsNullable is
            ''' not set.
            ''' </summary>
            <XmlElement([Namespace]:="http://www.dradevio.com/Header/OpenAPI-1-0")> _
            Public AppResHeader As DRADEVIO.PSA.OpenAPI.Header.AppResHeader
        End Class
        ''' <summary>
        ''' Carries at most one payload element in ResponseParam and a Fault element. The payload's
        ''' element name is picked from its runtime type through the attribute list below.
        ''' </summary>
        Public Class soapBody
            ''' <summary>
            ''' Each XmlElement pairs an element name with a payload class, all in the
            ''' service/OpenAPI-1-0 namespace (prefix m). Serializing looks up the runtime type of
            ''' ResponseParam, so a CAppResGetDeviceInfo instance is written as
            ''' m:AppResGetDeviceInfo. Deserializing goes the other way and creates the class named
            ''' for the element it finds. A payload whose type is not in this list makes
            ''' XmlSerializer throw InvalidOperationException, so every new response class needs its
            ''' own line here.
            ''' </summary>
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetDevicePermanentSetting", _
                       Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetDevicePermanentSetting))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetDeviceStatus", _
             Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetDeviceStatus))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetDeviceInfo", _
                       Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetDeviceInfo))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResSetProgramKey", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResSetProgramKey))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetProgramKey", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetProgramKey))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResDeleteProgramKey", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResDeleteProgramKey))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetProgramKeyStructure", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetProgramKeyStructure))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResDeleteGroupAbbr", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResDeleteGroupAbbr))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResSetGroupAbbr", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResSetGroupAbbr))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetGroupAbbr", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetGroupAbbr))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResDeleteAbbr", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResDeleteAbbr))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResSetAbbr", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResSetAbbr))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetAbbr", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetAbbr))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetAbbrStructure", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetAbbrStructure))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResSetAuthSetting", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResSetAuthSetting))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetAuthSetting", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetAuthSetting))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetSupportMessage", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetSupportMessage))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetAuthCounter", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetAuthCounter))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetCounterInfo", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetCounterInfo))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResSetAdminPassword", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResSetAdminPassword))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResInitConnect", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResInitConnect))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetAuthCapability", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetAuthCapability))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResDeleteUserAuthSetting", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResDeleteUserAuthSetting))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResConfirmTrack", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResConfirmTrack))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResDeleteTrack", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResDeleteTrack))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResSetTrackSetting", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResSetTrackSetting))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResSetUserAuthSetting", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResSetUserAuthSetting))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResClearTrackCounter", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResClearTrackCounter))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResClearAuthCounter", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResClearAuthCounter))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResSetTrackCounter", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResSetTrackCounter))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResSetAuthCounter", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResSetAuthCounter))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetTrackCounterInfo", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetTrackCounterInfo))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetTrackSetting", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetTrackSetting))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResChangeUserAuthPassword", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResChangeUserAuthPassword))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetEmptyBoxID", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetEmptyBoxID))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResConfirmBoxPassword", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResConfirmBoxPassword))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetBoxInfoDetails", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetBoxInfoDetails))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetDeviceInfoDetail", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetDeviceInfoDetail))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetBoxList", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetBoxList))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResChangeBoxOwner", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResChangeBoxOwner))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResChangeBoxMode", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResChangeBoxMode))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResDeleteBox", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResDeleteBox))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResCreateBox", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResCreateBox))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetOpenApiVersion", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetOpenApiVersion))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResConfirmConnect", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResConfirmConnect))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetUserAuthSetting", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetUserAuthSetting))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResConfirmUserAuth", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResConfirmUserAuth))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetBoxJobList", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetBoxJobList))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetDeviceStatusDetail", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetDeviceStatusDetail))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResGetDeviceCapability", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResGetDeviceCapability))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResEnterPreHeat", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResEnterPreHeat))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResExitPreHeat", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResExitPreHeat))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResExitDeviceLock", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResExitDeviceLock))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResEnterDeviceLock", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResEnterDeviceLock))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResSetDeviceInfoDetail", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResSetDeviceInfoDetail))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResSetDevicePermanentSetting", _
                         Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResSetDevicePermanentSetting))> _
            <XmlElement([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0", ElementName:="AppResConfirmAdmin", _
                          Type:=GetType(DRADEVIO.PSA.OpenAPI.service.CAppResConfirmAdmin))> _
            Public ResponseParam As Object

            ''' <summary>
            ''' IsNullable True makes the serializer write a Fault element marked xsi:nil when this
            ''' is Nothing. A response without a fault therefore still carries an empty nil Fault
            ''' element in its body.
            ''' </summary>
            <XmlElement([Namespace]:="http://schemas.xmlsoap.org/soap/envelope/", IsNullable:=True)> _
            Public Fault As Fault
        End Class
    End Class
    ''' <summary>
    ''' Each call builds its own envelope, serializer and streams, so nothing is carried from one
    ''' call to the next. MakeSoapResponse and getOpenAPINameSpaces are Shared, while the request
    ''' and extract methods need an instance.
    ''' </summary>
    Public Class SerializeController

        '------------------------------------------------------------------
        'Function: MakeSoapRequest
        'Argument: 
        '   OpenAPIHeader: class which implement general methods used in OpenAPICommon. Includes GeneralHeader and ReqHeader 
        '   OpenAPIMethod: request class which includes the Param required in different functions such as GetUserList
        'Return: byte array in utf-8 which will be transferred
        Public Function MakeSoapRequest(ByVal appReqHeader As DRADEVIO.PSA.OpenAPI.Header.AppReqHeader, ByVal openAPIMethod As Object, ByVal methodName As String) As Byte()
            ' The s prefix is bound to the service namespace with the plain method name appended,
            ' unlike MakeSoapResponse, which adds an underscore first.
            Dim nameSpaces As XmlSerializerNamespaces = getOpenAPINameSpaces(methodName)

            '-- To assemble request
            Dim soapRequest As New RequestEnvelope
            ' These assignments need the new RequestEnvelope to already hold Header and Body
            ' objects. The payload is passed as Object, so its runtime type, matched against
            ' RequestEnvelope's mappings, decides how it is written.
            soapRequest.Header.AppReqHeader = appReqHeader
            soapRequest.Body.OpenAPIMethod = openAPIMethod

            '-- Serialize
            Dim xmlSerializer As New XmlSerializer(GetType(RequestEnvelope))
            ' Output goes to memory rather than to a network stream. Encoding.UTF8 has a
            ' byte-order mark as its preamble, so the returned bytes can begin with it.
            Dim memoryStream As New System.IO.MemoryStream()
            Dim xmlTextWriter As New XmlTextWriter(memoryStream, System.Text.Encoding.UTF8)

            '-- Fill the streams
            xmlSerializer.Serialize(xmlTextWriter, soapRequest, nameSpaces)
            ' MemoryStream.ToArray still returns the buffer contents after Close, which is why the
            ' stream can be closed before the bytes are copied out.
            memoryStream.Close()

            ' ToArray copies only the bytes actually written, not the stream's unused spare
            ' capacity.
            Dim myBinaryArray As Byte() = memoryStream.ToArray
            xmlTextWriter.Close()

            Return myBinaryArray

        End Function
        ''' <summary>
        ''' h becomes the response header, b the body payload, and fault an optional Fault element.
        ''' b must be Nothing or one of the types mapped on soapBody.ResponseParam, otherwise
        ''' serialization throws InvalidOperationException.
        ''' </summary>
        Public Shared Function MakeSoapResponse(ByVal h As DRADEVIO.PSA.OpenAPI.Header.AppResHeader, ByVal b As Object, ByVal fault As Fault, ByVal methodName As String) As String

            ' The underscore gives the s prefix a namespace distinct from the request's. For
            ' methodName GetDeviceInfo it becomes the service namespace followed by
            ' /_GetDeviceInfo.
            Dim nameSpaces As XmlSerializerNamespaces = getOpenAPINameSpaces("_" + methodName)

            '-- To assemble response
            Dim soapResponse As New ResponseEnvelope
            ' h and b are stored as given. A Nothing b leaves the payload element out, and a
            ' Nothing h leaves the Header element empty.
            soapResponse.Header.AppResHeader = h
            soapResponse.Body.ResponseParam = b
            ' A new envelope's Fault is already Nothing, so the body is the same whether or not
            ' this branch runs. A Nothing fault still yields the nil Fault element described on
            ' soapBody.
            If fault IsNot Nothing Then
                soapResponse.Body.Fault = fault
            End If

            '-- Serialize
            Dim xmlSerializer As New XmlSerializer(GetType(ResponseEnvelope))
            ' Serialization mirrors MakeSoapRequest; only the envelope type and the final decoding
            ' to a string differ.
            Dim memoryStream As New System.IO.MemoryStream()
            Dim xmlTextWriter As New XmlTextWriter(memoryStream, System.Text.Encoding.UTF8)

            '-- Fill the streams
            xmlSerializer.Serialize(xmlTextWriter, soapResponse, nameSpaces)
            memoryStream.Close()

            Dim myBinaryArray As Byte() = memoryStream.ToArray
            xmlTextWriter.Close()

            ' Encoding.UTF8.GetString does not strip a byte-order mark. If the writer emitted one,
            ' it stays as the first character of the returned string.
            Dim xmlStr As String = System.Text.Encoding.UTF8.GetString(myBinaryArray)
            Return xmlStr

        End Function

        ''' <summary>
        ''' Builds the prefix map passed to every Serialize call: e for the SOAP envelope, me for
        ''' the header namespace, m for the service namespace, and s for the service namespace with
        ''' "/" and methodName appended. XmlSerializer declares these prefixes in its output, so
        ''' elements in these namespaces carry the short prefixes instead of generated ones.
        ''' </summary>
        Public Shared Function getOpenAPINameSpaces(ByVal methodName As String) As XmlSerializerNamespaces
            Dim namespaces As New XmlSerializerNamespaces
            namespaces.Add("e", "http://schemas.xmlsoap.org/soap/envelope/")
            namespaces.Add("me", "http://www.dradevio.com/Header/OpenAPI-1-0")
            namespaces.Add("m", "http://www.dradevio.com/service/OpenAPI-1-0")
            ' With an empty methodName, the s namespace is the service namespace plus a trailing
            ' slash, which is still distinct from m.
            namespaces.Add("s", "http://www.dradevio.com/service/OpenAPI-1-0/" + methodName)
            Return namespaces
        End Function


        '---------------------------------------------------------------
        'function: extractSoapResponse
        'Argument: 
        '   responseMessage: response values from device in string type. 
        '   responseObject: variable in the certain type deifined in openAPI metadata
        'Return: response type class in SoapRequest.vb
        '---------------------------------------------------------------
        'this function is used for parse response only    
        Public Function extractSoapResponse(ByVal responseMessage As String, ByVal responseObject As Object) As ResponseEnvelope


            ' A fresh serializer per call means the two handlers attached below never pile up on a
            ' shared instance. Callers must test the result for Nothing, because a parse failure
            ' returns Nothing instead of throwing.
            Dim serializer As New XmlSerializer(GetType(ResponseEnvelope))
            Dim responseEnv As New ResponseEnvelope
            Dim stringReader As IO.StringReader = Nothing

            ' Only InvalidOperationException is caught, which is how XmlSerializer reports
            ' malformed XML or content that does not fit ResponseEnvelope. Other exceptions still
            ' reach the caller, such as the ArgumentNullException that StringReader throws for a
            ' Nothing responseMessage.
            Try
                ''--in order to set different types for responseParam
                responseEnv.Body.ResponseParam = responseObject
                '--System generated event, the handler receives information about the event in an argument of type XmlNodeEvents.
                AddHandler serializer.UnknownNode, AddressOf serializer_UnknownNode
                '-- System generated event, the handler receives information about the unknown attribute in an argument of type XmlAttributeEvents
                AddHandler serializer.UnknownAttribute, AddressOf serializer_UnknownAttribute
                '--Trans responseMessage to stringReader
                stringReader = New IO.StringReader(responseMessage)
                '-- Call the Deserialize method to parse xml
                responseEnv = CType(serializer.Deserialize(stringReader), ResponseEnvelope)
                stringReader.Close()
                stringReader = Nothing
            Catch e As InvalidOperationException
                '-- Failure for parse xml to resEvn
                responseEnv = Nothing
            Finally
                ' On success the reader was already closed and set to Nothing, so this close only
                ' runs when Deserialize threw while the reader was open, and it never closes the
                ' reader twice.
                If stringReader IsNot Nothing Then
                    stringReader.Close()
                End If
            End Try


            '-- Return soap envelope
            Return responseEnv

        End Function


        ''' <summary>
        ''' Request-side twin of extractSoapResponse. It parses requestMessage into a
        ''' RequestEnvelope, whose own mappings decide the payload type, and returns Nothing when
        ''' the XML cannot be deserialized.
        ''' </summary>
        Public Function extractSoapRequest(ByVal requestMessage As String, ByVal requestObject As Object) As RequestEnvelope


            ' A new serializer per call again keeps the handlers from accumulating. The same two
            ' handler methods serve both extract methods.
            Dim serializer As New XmlSerializer(GetType(RequestEnvelope))
            Dim reqEvn As New RequestEnvelope
            Dim stringReader As IO.StringReader = Nothing

            ' Same exception split as extractSoapResponse: only InvalidOperationException turns
            ' into a Nothing result, and anything else, such as a Nothing requestMessage,
            ' propagates.
            Try
                ''--in order to set different types for openAPIMethod
                reqEvn.Body.OpenAPIMethod = requestObject
                '--System generated event, the handler receives information about the event in an argument of type XmlNodeEvents.
                AddHandler serializer.UnknownNode, AddressOf serializer_UnknownNode
                '-- System generated event, the handler receives information about the unknown attribute in an argument of type XmlAttributeEvents
                AddHandler serializer.UnknownAttribute, AddressOf serializer_UnknownAttribute
                '--Trans requestMessage to stringReader
                stringReader = New IO.StringReader(requestMessage)
                '-- Call the Deserialize method to parse xml
                reqEvn = CType(serializer.Deserialize(stringReader), RequestEnvelope)

                stringReader.Close()
                stringReader = Nothing
            Catch e As InvalidOperationException
                '-- Failure for parse xml to reqEvn
                reqEvn = Nothing
            Finally
                ' Runs only when the Try block exited before the reader was released, which means
                ' an exception was thrown after the reader was created.
                If stringReader IsNot Nothing Then
                    stringReader.Close()
                End If
            End Try


            '-- Return soap envelope
            Return reqEvn

        End Function

        'When the XmlSerializer receives an unknown node when reading a SOAP envelope
        Protected Sub serializer_UnknownNode(ByVal sender As Object, ByVal e As XmlNodeEventArgs)
            ' The serializer raises this for each element or other node it cannot map. Names
            ' containing encodingStyle or ArraySize are singled out, but neither branch changes
            ' any state, so every unknown node is skipped and deserialization goes on.
            If e.Name.IndexOf("encodingStyle") < 0 AndAlso e.Name.IndexOf("ArraySize") < 0 Then
                '-- Do nothing by now, and just return the envelope without recognizing those nodes 
            End If
        End Sub

        'When the XmlSerializer receives an unknown attribute when reading a SOAP envelope
        Protected Sub serializer_UnknownAttribute(ByVal sender As Object, ByVal e As XmlAttributeEventArgs)
            ' e.Attr is the attribute the serializer could not map to any member, for example an
            ' encodingStyle attribute on an element. As with unknown nodes, the check has no
            ' effect and the attribute is ignored.
            Dim attr As XmlAttribute = e.Attr
            If attr.Name.IndexOf("encodingStyle") < 0 AndAlso attr.Name.IndexOf("ArraySize") < 0 Then
                '-- Do nothing by now, and just return the envelope without recognizing those nodes 
            End If
        End Sub
    End Class
End Namespace
