' Declares the data classes that XmlSerializer maps to and from the OpenAPI service's XML
' messages: authentication and tracking settings, user and box records, counters, network options
' and print limits. Simple fields become child elements, and fields of class type nest whole
' sub-elements, so a message tree is built by filling a root such as CAuthSetting and letting the
' serializer walk its fields. Nested fields are created with New, so a freshly built or partly
' read object holds a default instance there instead of Nothing. Repeating entries live in typed
' CollectionBase wrappers, whose Add and Item members the serializer uses to write and rebuild
' lists.
Imports System.Xml.Serialization

Namespace parameter
    ''' <summary>
    ''' Form Unqualified makes the element carry no namespace, even when the enclosing type declares
    ''' one; every field in this namespace uses the same setting.
    ''' </summary>
    Public Class CApplicationInfo
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ApplicationName As String

    End Class
    ''' <summary>
    ''' PublicUserFunctionLimit and ServerSetting start as new instances, so when incoming XML omits
    ''' either element the serializer leaves these defaults in place. AuthType and AuthAction are
    ''' free strings, and no set of allowed values is enforced here.
    ''' </summary>
    Public Class CAuthMode
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AuthType As String
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PublicUserFunctionLimit As New CFunctionLimit
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public NoAuthPrintOn As Boolean
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public MinimumPassword As Integer
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ListOn As Boolean
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AuthNumber As Integer
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public CounterManage As Boolean
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AuthAction As String
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BoxAdmin As Boolean
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ServerSetting As New CServerSetting

    End Class


    ''' <summary>
    ''' Copy, print and total counters share CCounterInfo, while scan, fax and other use their own
    ''' types. Each is pre-created, so callers can read sub-counters without checking for Nothing.
    ''' </summary>
    Public Class CAuthCounter
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AuthNo As String
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AuthUserType As String
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Entry As Boolean
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public TotalCounterInfo As New CCounterInfo
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public CopyCounterInfo As New CCounterInfo
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PrintCounterInfo As New CCounterInfo
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ScanCounterInfo As New CScanCounterInfo
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FaxCounterInfo As New CFaxCounterInfo
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public OtherCounterInfo As New COtherCounterInfo

    End Class


    ''' <summary>
    ''' Places this type in the OpenAPI service namespace for the serializer; its fields still
    ''' produce unqualified child elements because each sets Form Unqualified.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="http://www.dradevio.com/service/OpenAPI-1-0")> _
    Public Class CAuthUserSetting

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AuthNo As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Entry As Boolean

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AuthUserType As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public UserName As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Password As String

        ''' <summary>
        ''' TrackID and TrackName start as empty strings rather than Nothing. XmlSerializer skips
        ''' fields that hold Nothing, so with these defaults a setting built in code still writes
        ''' empty TrackID and TrackName elements, and one read from XML without them still holds an
        ''' empty string.
        ''' </summary>
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public TrackID As String = ""

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public TrackName As String = ""

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FunctionLimit As New CFunctionLimit

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BoxLimit As New CBoxLimit

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Notification As New CNotification

        ''' <summary>
        ''' Sits beside TotalPrint, BwPrint and ColorPrint, each of which carries its own LimitOn
        ''' flag; this class only stores the flags and applies no rule between them.
        ''' </summary>
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public LimitOn As Boolean

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public TotalPrint As New CTotalPrint

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BwPrint As New CBwPrint

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ColorPrint As New CColorPrint

    End Class


    ''' <summary>
    ''' Holds the common, authentication and tracking modes, all pre-created, so a new CAuthSetting
    ''' serializes as a full tree of default elements.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="http://www.dradevio.com/service/OpenAPI-1-0")> _
    Public Class CAuthSetting

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public CommonMode As New CCommonMode

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AuthMode As New CAuthMode

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public TrackMode As New CTrackMode

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to create the object on read,
        ''' and the field initializers run as part of it, so all three modes exist after
        ''' construction.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class

    Public Class CCommon
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Address As String
        ''' <summary>
        ''' UShort limits the port to 0 through 65535. CLSCompliant(False) is required because
        ''' unsigned types are outside the CLS, and an out-of-range number in the XML makes
        ''' deserialization fail.
        ''' </summary>
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        <CLSCompliant(False)> _
        Public PortNo As UShort

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Time As Integer
    End Class

    ''' <summary>
    ''' Used as the Size items of CBySize.SizeList. Count is a Long, so totals above the Integer
    ''' limit of about 2.1 billion still fit.
    ''' </summary>
    Public Class CCommonCounterInfo
        <XmlElement(ElementName:="SizeCode", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SizeCode As String
        <XmlElement(ElementName:="Name", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String
        <XmlElement(ElementName:="Count", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Count As Long
    End Class

    ''' <summary>
    ''' XmlSerializer handles this class like an array: it writes entries through Count and the Item
    ''' indexer, and on read it calls Add with each rebuilt CCommonCounterInfo.
    ''' </summary>
    Public Class CCommonCounterInfoCollection
        Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the underlying
        ''' list. The cast holds because this class's members only accept CCommonCounterInfo values.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CCommonCounterInfo
            Get
                Dim objTemp As CCommonCounterInfo

                objTemp = CType(List(index), CCommonCounterInfo)

                Return objTemp

            End Get
            Set(ByVal Value As CCommonCounterInfo)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns the zero-based slot used, which equals Count - 1 after the call. CollectionBase
        ''' rejects Nothing with ArgumentNullException, so no entry is ever Nothing.
        ''' </summary>
        Public Function Add(ByVal value As CCommonCounterInfo) As Integer

            Return (List.Add(value))
        End Function
        ''' <summary>
        ''' Matches with Object.Equals. CCommonCounterInfo does not override it, so only the same
        ''' instance is found, and a copy with identical fields returns -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As CCommonCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function
        ''' <summary>
        ''' An index equal to Count appends the value; a negative or larger index throws.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CCommonCounterInfo)

            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Removes the first reference-equal entry. CollectionBase throws ArgumentException when
        ''' the value is absent, so test with Contains first if it may be missing.
        ''' </summary>
        Public Sub Remove(ByVal value As CCommonCounterInfo)

            List.Remove(value)

        End Sub
        Public Function Contains(ByVal value As CCommonCounterInfo) As Boolean

            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Shallow copy: both collections hold the same CCommonCounterInfo instances, so a change
        ''' to an entry's Count shows through both, while adding or removing entries stays
        ''' independent.
        ''' </summary>
        Public Function Copy() As CCommonCounterInfoCollection
            Dim objNewCollection As New CCommonCounterInfoCollection()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objNewCollection.Add(Me.Item(i))
            Next
            Return (objNewCollection)
        End Function

        ''' <summary>
        ''' Compares element by element and in order. It is chosen over Object.Equals only when the
        ''' argument's static type is this collection. Pairs compare by reference, so a collection
        ''' equals its Copy, but two lists deserialized separately from identical XML do not.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonCounterInfoCollection) As Boolean
            If objInfo Is Nothing Then
                Return (False)
            End If

            ' Exits early on a size mismatch; two empty collections pass this check and the loop,
            ' so they compare equal.
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return (False)
                End If
            Next
            Return (True)

        End Function
    End Class

    ''' <summary>
    ''' NoAuthPrintOn also exists on CAuthMode; the two are separate fields and nothing here keeps
    ''' them in step.
    ''' </summary>
    Public Class CCommonMode
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public LimitAction As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public NoAuthPrintOn As Boolean

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public NoAuthPullScanOn As Boolean
    End Class

    Public Class CCommonSendMode
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public EmailNotification As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FileName As String
    End Class

    ''' <summary>
    ''' Holds the date and time as zero-padded strings. The default "0000" and "00" values mean an
    ''' unset time still writes every part, and no parsing or range check is done here.
    ''' </summary>
    Public Class CCommonTime
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Year As String = "0000"

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Month As String = "00"

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Day As String = "00"

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Hour As String = "00"

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Minute As String = "00"

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Second As String = "00"
    End Class

    ''' <summary>
    ''' Follows the same typed CollectionBase pattern as CCommonCounterInfoCollection for CCommunity
    ''' entries. Add rejects Nothing, and lookups match by reference.
    ''' </summary>
    Public Class CCommunityCollection
        Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub
        Default Public Property Item(ByVal index As Integer) As CCommunity
            Get
                Dim objTemp As CCommunity

                objTemp = CType(List(index), CCommunity)

                Return objTemp



            End Get
            Set(ByVal Value As CCommunity)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CCommunity) As Integer

            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CCommunity) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CCommunity)

            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CCommunity)

            List.Remove(value)

        End Sub
        Public Function Contains(ByVal value As CCommunity) As Boolean

            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Shallow copy; the CCommunity objects are shared with the source.
        ''' </summary>
        Public Function Copy() As CCommunityCollection
            Dim objNewCollection As New CCommunityCollection()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objNewCollection.Add(Me.Item(i))
            Next
            Return (objNewCollection)
        End Function

        ''' <summary>
        ''' Entries compare by reference because CCommunity does not override Equals, so it is equal
        ''' only to lists that share the same instances in the same order.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommunityCollection) As Boolean
            If objInfo Is Nothing Then
                Return (False)
            End If

            If objInfo.Count <> Me.Count Then
                Return (False)
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return (False)
                End If
            Next
            Return (True)

        End Function
    End Class

    ''' <summary>
    ''' Index is data taken from the XML and is independent of the entry's position in
    ''' CCommunityCollection; nothing keeps the two aligned.
    ''' </summary>
    Public Class CCommunity
        <XmlElement(ElementName:="Index", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Index As Integer

        <XmlElement(ElementName:="CommunityName", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public CommunityName As String

        <XmlElement(ElementName:="AccessRight", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AccessRight As String
    End Class

    ''' <summary>
    ''' Typed list of CAddressRange with the same Add, Remove, Copy and Equals rules as the other
    ''' collections in this namespace.
    ''' </summary>
    Public Class CAddressRangeCollection
        Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub
        Default Public Property Item(ByVal index As Integer) As CAddressRange
            Get
                Dim objTemp As CAddressRange

                objTemp = CType(List(index), CAddressRange)

                Return objTemp

            End Get
            Set(ByVal Value As CAddressRange)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CAddressRange) As Integer

            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CAddressRange) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CAddressRange)

            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CAddressRange)

            List.Remove(value)

        End Sub
        Public Function Contains(ByVal value As CAddressRange) As Boolean

            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Shallow copy; the CAddressRange objects are shared with the source collection.
        ''' </summary>
        Public Function Copy() As CAddressRangeCollection
            Dim objNewCollection As New CAddressRangeCollection()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objNewCollection.Add(Me.Item(i))
            Next
            Return (objNewCollection)
        End Function

        ''' <summary>
        ''' The result depends on order: the same entries in a different sequence compare unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAddressRangeCollection) As Boolean
            If objInfo Is Nothing Then
                Return (False)
            End If

            If objInfo.Count <> Me.Count Then
                Return (False)
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return (False)
                End If
            Next
            Return (True)

        End Function
    End Class

    ''' <summary>
    ''' Zone is pre-created, so it is never Nothing after construction. Each ElementName repeats its
    ''' field name, so the XML names match the fields.
    ''' </summary>
    Public Class CAppleTalk
        <XmlElement(ElementName:="Enable", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean

        <XmlElement(ElementName:="PrinterName", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PrinterName As String
        <XmlElement(ElementName:="Zone", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Zone As New CZone
    End Class

    ''' <summary>
    ''' Index is stored data, not the entry's position in CAuthenticationUserCollection.
    ''' </summary>
    Public Class CAuthenticationUser
        <XmlElement(ElementName:="Index", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Index As Integer

        <XmlElement(ElementName:="User", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public User As String

        <XmlElement(ElementName:="Password", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Password As String

        <XmlElement(ElementName:="DomainName", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public DomainName As String
    End Class

    ''' <summary>
    ''' Same typed list pattern, holding CAuthenticationUser entries; Remove throws
    ''' ArgumentException for an entry not present.
    ''' </summary>
    Public Class CAuthenticationUserCollection
        Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub
        Default Public Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                Dim objTemp As CAuthenticationUser

                objTemp = CType(List(index), CAuthenticationUser)

                Return objTemp


            End Get
            Set(ByVal Value As CAuthenticationUser)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CAuthenticationUser) As Integer

            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CAuthenticationUser) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationUser)

            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CAuthenticationUser)

            List.Remove(value)

        End Sub
        Public Function Contains(ByVal value As CAuthenticationUser) As Boolean

            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Shallow copy, so editing User or Password on an entry affects both collections.
        ''' </summary>
        Public Function Copy() As CAuthenticationUserCollection
            Dim objNewCollection As New CAuthenticationUserCollection()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objNewCollection.Add(Me.Item(i))
            Next
            Return (objNewCollection)
        End Function

        Public Function Equals(ByVal objInfo As CAuthenticationUserCollection) As Boolean
            If objInfo Is Nothing Then
                Return (False)
            End If

            If objInfo.Count <> Me.Count Then
                Return (False)
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return (False)
                End If
            Next
            Return (True)

        End Function
    End Class

    ''' <summary>
    ''' PopBeforeSmtpSetting and SmtpAuthSetting are both always present, whatever Type holds, and
    ''' SmtpAuthSetting is pre-created; this class does not choose between them.
    ''' </summary>
    Public Class CAuthentication
        <XmlElement(ElementName:="Type", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Type As String
        <XmlElement(ElementName:="PopBeforeSmtpSetting", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PopBeforeSmtpSetting As Integer
        <XmlElement(ElementName:="SmtpAuthSetting", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SmtpAuthSetting As New CSmtpAuthSetting
    End Class

    ''' <summary>
    ''' ReportItem is pre-created, so the element is written even when Enable is False.
    ''' </summary>
    Public Class CAlertMail
        <XmlElement(ElementName:="Enable", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlElement(ElementName:="Time", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Time As Integer
        <XmlElement(ElementName:="ReportAddress", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ReportAddress As String
        <XmlElement(ElementName:="ReportItem", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ReportItem As New CReportItem
    End Class

    ''' <summary>
    ''' Same typed list pattern, holding CAutoConfig entries, so XmlSerializer can rebuild the list
    ''' through Add.
    ''' </summary>
    Public Class CAutoConfigCollection
        Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub
        Default Public Property Item(ByVal index As Integer) As CAutoConfig
            Get
                Dim objTemp As CAutoConfig

                objTemp = CType(List(index), CAutoConfig)

                Return objTemp


            End Get
            Set(ByVal Value As CAutoConfig)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CAutoConfig) As Integer

            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CAutoConfig) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CAutoConfig)

            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CAutoConfig)

            List.Remove(value)

        End Sub
        Public Function Contains(ByVal value As CAutoConfig) As Boolean

            Return (List.Contains(value))
        End Function
        Public Function Copy() As CAutoConfigCollection
            Dim objNewCollection As New CAutoConfigCollection()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objNewCollection.Add(Me.Item(i))
            Next
            Return (objNewCollection)
        End Function

        ''' <summary>
        ''' Returns True only when both lists hold the same CAutoConfig instances in the same order.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoConfigCollection) As Boolean
            If objInfo Is Nothing Then
                Return (False)
            End If

            If objInfo.Count <> Me.Count Then
                Return (False)
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return (False)
                End If
            Next
            Return (True)

        End Function
    End Class

    ''' <summary>
    ''' Index comes from the XML and is independent of the entry's position in
    ''' CAutoConfigCollection.
    ''' </summary>
    Public Class CAutoConfig
        <XmlElement(ElementName:="Index", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Index As Integer
        <XmlElement(ElementName:="Name", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String
        <XmlElement(ElementName:="Enable", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
    End Class

    ''' <summary>
    ''' DivisionSize is kept even when Enable is False; the class does not tie the two together.
    ''' </summary>
    Public Class CBinaryDivision
        <XmlElement(ElementName:="Enable", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlElement(ElementName:="DivisionSize", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public DivisionSize As Integer
    End Class

    ''' <summary>
    ''' The box classes differ only in which fields they declare, and the serializer writes exactly
    ''' those. Using CBoxInfoC instead of CBoxInfoB therefore leaves BoxName out of the XML.
    ''' </summary>
    Public Class CBoxInfoB
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BoxID As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BoxName As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Password As String

    End Class

    Public Class CBoxInfoC
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BoxID As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Password As String

    End Class

    Public Class CBox
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BoxID As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BoxName As String
    End Class

    ''' <summary>
    ''' CreateTime starts with CCommonTime's zero strings, so a box with no time set still writes
    ''' every time element.
    ''' </summary>
    Public Class CBoxInfo2
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BoxID As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Entry As Boolean

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SearchKey As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public WellUse As Boolean

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BoxType As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public UserName As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public LifeTime As Integer

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ValidPassword As Boolean

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public CreateTime As New CCommonTime

    End Class

    Public Class CBoxInfo
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BoxID As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BoxType As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SearchKey As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public WellUse As Boolean

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Password As String

    End Class

    ''' <summary>
    ''' BoxJobID is a Long, so identifiers beyond the Integer range still deserialize.
    ''' </summary>
    Public Class CBoxJobInfo
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BoxJobID As Long

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public JobName As String

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public JobTime As New CJobTime

        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public KindOfJob As New CKindOfJob
    End Class

    ''' <summary>
    ''' All three limits are Integers that default to 0. This class gives zero no special meaning
    ''' and checks no range.
    ''' </summary>
    Public Class CBoxLimit
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Capability As Integer
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public NumberLimit As Integer
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FileLimit As Integer
    End Class

    ''' <summary>
    ''' ElementName maps CanPrint to a Print element. Renaming the field leaves the XML unchanged,
    ''' but changing ElementName breaks the message format.
    ''' </summary>
    Public Class CBwPrint
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public LimitOn As Boolean
        <XmlElement(ElementName:="Print", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public CanPrint As Boolean
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Limit As Integer
    End Class

    ''' <summary>
    ''' XmlArray wraps the entries in a SizeList element, and XmlArrayItem names each entry Size and
    ''' fixes its type to CCommonCounterInfo. Because the field is pre-created, an empty list still
    ''' writes an empty SizeList element.
    ''' </summary>
    Public Class CBySize
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
        XmlArrayItem(ElementName:="Size", Type:=GetType(parameter.CCommonCounterInfo), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SizeList As New CCommonCounterInfoCollection
    End Class

    ''' <summary>
    ''' Same shape as CBwPrint, with CanPrint also mapped to Print; an unset Limit is written as 0.
    ''' </summary>
    Public Class CColorPrint
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public LimitOn As Boolean
        <XmlElement(ElementName:="Print", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public CanPrint As Boolean
        <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Limit As Integer
    End Class

End Namespace
