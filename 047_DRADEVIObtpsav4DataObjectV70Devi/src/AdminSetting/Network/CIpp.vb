' Holds IPP print-service settings as an XML-serializable data object, written under the element
' name "Ipp". Scalar flags and choices are kept as text such as "False" or "SslOnly", while the
' authentication, printer URI and operation settings are nested objects created in the
' constructor. Copy and Equals walk the same ten properties and hand the nested members to those
' objects' own Copy and Equals, so a property added here must be added to both. The Boolean Is*
' properties are XML-ignored views over the text flags, so only the text forms reach the
' serialized output.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType("Ipp")> _
    Public Class CIpp

#Region "constant"
        ''' <summary>
        ''' Public size limits for the printer URI and operation lists; the list setters below
        ''' accept whatever list they are given.
        ''' </summary>
        Public Const PrinterUriList_MAX As Integer = 6
        Public Const OperationList_MAX As Integer = 6
        ''' <summary>
        ''' Allowed texts for IppSslSetting, which defaults to SSL_ONLY; Equals compares them
        ''' exactly, so "sslonly" would count as a different value.
        ''' </summary>
        Public Const SSL_OFF As String = "Off"
        Public Const SSL_ONLY As String = "SslOnly"
        Public Const SSL_BOTH As String = "SslBoth"
        Public Const HTTP_VERSION_SETTING_V1 As String = "HttpV1"
        Public Const HTTP_VERSION_SETTING_V2N1 As String = "HttpV2n1"
#End Region

#Region "declaration"
        ''' <summary>
        ''' Flags are held as the text "True"/"False" rather than Boolean, and IsEnable and
        ''' IsAcceptingJob convert on access. Values set here remain when the XML omits an element,
        ''' because XmlSerializer builds the object through the parameterless constructor before it
        ''' assigns properties.
        ''' </summary>
        Private myEnable As String = "False"
        Private myPrinterName As String = ""
        Private myLocation As String = ""
        Private myInfo As String = ""
        Private myAcceptingJob As String = "False"
        Private myIppAuthentication As Parameter.CIppAuthentication
        Private myPrinterUriList As Parameter.CPrinterUriList
        Private myOperationList As Parameter.COperationList
        Private myIppSslSetting As String = SSL_ONLY
        Private myHTTPVersionSetting As String = HTTP_VERSION_SETTING_V1
#End Region

#Region "Property"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal value As String)
                myPrinterName = value
            End Set
        End Property
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal value As String)
                myLocation = value
            End Set
        End Property
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal value As String)
                myInfo = value
            End Set
        End Property
        Public Property AcceptingJob() As String
            Get
                Return myAcceptingJob
            End Get
            Set(ByVal value As String)
                myAcceptingJob = value
            End Set
        End Property
        Public Property IppAuthentication() As Parameter.CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal value As Parameter.CIppAuthentication)
                myIppAuthentication = value
            End Set
        End Property
        Public Property PrinterUriList() As Parameter.CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal value As Parameter.CPrinterUriList)
                myPrinterUriList = value
            End Set
        End Property
        Public Property OperationList() As Parameter.COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal value As Parameter.COperationList)
                myOperationList = value
            End Set
        End Property
        Public Property IppSslSetting() As String
            Get
                Return myIppSslSetting
            End Get
            Set(ByVal value As String)
                myIppSslSetting = value
            End Set
        End Property
        Public Property HTTPVersionSetting() As String
            Get
                Return myHTTPVersionSetting
            End Get
            Set(ByVal value As String)
                myHTTPVersionSetting = value
            End Set
        End Property

#End Region


        ''' <summary>
        ''' Building the nested objects here means Copy and Equals find non-Nothing members on any
        ''' instance made by New, including one XmlSerializer creates before it reads elements.
        ''' </summary>
        Public Sub New()
            myIppAuthentication = New Parameter.CIppAuthentication
            myPrinterUriList = New Parameter.CPrinterUriList
            myOperationList = New Parameter.COperationList
        End Sub

        ''' <summary>
        ''' Deep copy: strings can be shared because String is immutable, while the three nested
        ''' objects are duplicated through their own Copy, so editing the copy's lists leaves this
        ''' instance unchanged. A nested property set to Nothing makes this throw
        ''' NullReferenceException.
        ''' </summary>
        Public Function Copy() As CIpp
            Dim dest As New CIpp()
            dest.Enable = Me.Enable
            dest.PrinterName = Me.PrinterName
            dest.Location = Me.Location
            dest.Info = Me.Info
            dest.AcceptingJob = Me.AcceptingJob
            dest.IppAuthentication = Me.IppAuthentication.Copy()
            dest.PrinterUriList = Me.PrinterUriList.Copy()
            dest.OperationList = Me.OperationList.Copy()
            dest.IppSslSetting = Me.IppSslSetting
            dest.HTTPVersionSetting = Me.HTTPVersionSetting

            Return dest

        End Function

        ''' <summary>
        ''' Typed overload beside Object.Equals: it is chosen only when the argument's static type
        ''' is CIpp, so a call through an Object reference still uses reference equality. Fields are
        ''' compared in order with ordinal, case-sensitive String.Equals, and the first difference
        ''' returns False. A Nothing argument throws NullReferenceException at the first member
        ''' access, as does a Nothing field on this side, while a Nothing string on the other side
        ''' just compares unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIpp) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PrinterName.Equals(.PrinterName) Then Return False
                If Not Me.Location.Equals(.Location) Then Return False
                If Not Me.Info.Equals(.Info) Then Return False
                If Not Me.AcceptingJob.Equals(.AcceptingJob) Then Return False
                If Not Me.IppAuthentication.Equals(.IppAuthentication) Then Return False
                If Not Me.PrinterUriList.Equals(.PrinterUriList) Then Return False
                If Not Me.OperationList.Equals(.OperationList) Then Return False
                If Not Me.IppSslSetting.Equals(.IppSslSetting) Then Return False
                If Not Me.HTTPVersionSetting.Equals(.HTTPVersionSetting) Then Return False

            End With

            Return True

        End Function


#Region "for Compatible"
        ''' <summary>
        ''' Boolean view over the Enable text, kept out of the XML. CBool reads "True"/"False" in
        ''' any letter case and numeric text ("0" is False), but it throws InvalidCastException on
        ''' other text such as "On" or an empty string. The setter relies on implicit conversion and
        ''' stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Same conversion rules as IsEnable, applied to the AcceptingJob text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                Return CBool(Me.myAcceptingJob)
            End Get
            Set(ByVal value As Boolean)
                Me.myAcceptingJob = value
            End Set
        End Property
#End Region

    End Class
End Namespace
