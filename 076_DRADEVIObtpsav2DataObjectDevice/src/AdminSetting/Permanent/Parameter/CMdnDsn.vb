' Collects MDN and DSN request and response options, a response check and a response time, all
' stored as strings so XmlSerializer writes them as plain elements. Four of the flags also have an
' XmlIgnore Boolean property that reads and writes the same backing field, giving a Boolean view
' without a second copy of the state. ResponseTime has no Boolean view and exists only as text.
' Copy and Equals both walk all five string properties, so any new field must be added to both.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMdnDsn
        'Mdn Request
        Private myMdnRequest As String
        '      <xs:element minOccurs="1" name="MdnRequest" type="xs:string" />
        Public Property MdnRequest() As String
            Get
                Return myMdnRequest
            End Get
            Set(ByVal Value As String)
                myMdnRequest = Value
            End Set
        End Property

        'Dsn Request
        Private myDsnRequest As String
        '      <xs:element minOccurs="1" name="DsnRequest" type="xs:string" />
        Public Property DsnRequest() As String
            Get
                Return myDsnRequest
            End Get
            Set(ByVal Value As String)
                myDsnRequest = Value
            End Set
        End Property

        'Mdn Response
        Private myMdnResponse As String
        '      <xs:element minOccurs="1" name="MdnResponse" type="xs:string" />
        Public Property MdnResponse() As String
            Get
                Return myMdnResponse
            End Get
            Set(ByVal Value As String)
                myMdnResponse = Value
            End Set
        End Property

        'Response Check
        Private myResponseCheck As String
        '      <xs:element minOccurs="1" name="ResponseCheck" type="xs:string" />
        Public Property ResponseCheck() As String
            Get
                Return myResponseCheck
            End Get
            Set(ByVal Value As String)
                myResponseCheck = Value
            End Set
        End Property

        'Response Time
        Private myResponseTime As String
        '      <xs:element minOccurs="1" name="ResponseTime" type="xs:string" />
        Public Property ResponseTime() As String
            Get
                Return myResponseTime
            End Get
            Set(ByVal Value As String)
                myResponseTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean literals assigned to String fields are converted to "True" and "False". A new
        ''' instance therefore holds "True" for MdnRequest, MdnResponse and ResponseCheck, "False"
        ''' for DsnRequest, and "24" for ResponseTime, and each flag converts back cleanly through
        ''' its Is property.
        ''' </summary>
        Public Sub New()
            myMdnRequest = True
            myDsnRequest = False
            myMdnResponse = True
            myResponseCheck = True
            myResponseTime = "24"
        End Sub

        ''' <summary>
        ''' All five values are strings, so the copy gets its own values; changing its properties
        ''' later leaves this instance unchanged.
        ''' </summary>
        Public Function Copy() As CMdnDsn
            Dim objInfo As New CMdnDsn
            With objInfo

                .MdnRequest = MdnRequest
                .DsnRequest = DsnRequest
                .MdnResponse = MdnResponse
                .ResponseCheck = ResponseCheck
                .ResponseTime = ResponseTime
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares each property in declaration order with ordinal, case-sensitive String.Equals
        ''' and returns False at the first difference. Because the flags are text, "True" and "true"
        ''' are unequal even though both convert to the same Boolean.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMdnDsn) As Boolean
            With objInfo
                If Not MdnRequest.Equals(.MdnRequest) Then
                    Return False
                End If
                If Not DsnRequest.Equals(.DsnRequest) Then
                    Return False
                End If
                If Not MdnResponse.Equals(.MdnResponse) Then
                    Return False
                End If

                If Not ResponseCheck.Equals(.ResponseCheck) Then
                    Return False
                End If

                If Not ResponseTime.Equals(.ResponseTime) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Converts the stored text to a Boolean on read and stores "True" or "False" on write.
        ''' XmlIgnore keeps this property out of the XML, where only the string MdnRequest appears.
        ''' Reading needs text that converts to Boolean.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsMdnRequest() As Boolean
            Get
                Return myMdnRequest
            End Get
            Set(ByVal Value As Boolean)
                myMdnRequest = Value
            End Set
        End Property

        ''' <summary>
        ''' The same text-backed view over DsnRequest; setting it to True changes DsnRequest to
        ''' "True", which Equals then sees.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsDsnRequest() As Boolean
            Get
                Return myDsnRequest
            End Get
            Set(ByVal Value As Boolean)
                myDsnRequest = Value
            End Set
        End Property

        ''' <summary>
        ''' The same text-backed Boolean view over MdnResponse.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsMdnResponse() As Boolean
            Get
                Return myMdnResponse
            End Get
            Set(ByVal Value As Boolean)
                myMdnResponse = Value
            End Set
        End Property

        ''' <summary>
        ''' The same text-backed Boolean view over ResponseCheck.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsResponseCheck() As Boolean
            Get
                Return myResponseCheck
            End Get
            Set(ByVal Value As Boolean)
                myResponseCheck = Value
            End Set
        End Property

    End Class
End Namespace
