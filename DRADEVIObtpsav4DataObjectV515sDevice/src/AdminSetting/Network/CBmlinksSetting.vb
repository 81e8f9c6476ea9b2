' Holds one group of network settings as a serializable data object. Most values are text: switch
' and mode strings, four port numbers, two client timeouts, a cache age and two names. It also
' holds a nested Parameter.CSetupInfo and a notification switch. XmlSerializer maps it to the XML
' type BmlinksSetting through its public read/write properties and its parameterless constructor,
' so the field initializers are the values left in place when the XML lacks an element. Copy
' builds a new instance and Equals compares two instances member by member. Both must list the
' same thirteen properties, so a new setting needs a field, a property, a Copy line and an Equals
' line together.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' -------------------------------------------------------------------------------------
    ''' <summary>
    '''     RFU03818 add start
    ''' </summary>
    ''' -------------------------------------------------------------------------------------
    <XmlType(TypeName:="BmlinksSetting")> _
    Public Class CBmlinksSetting

#Region "Declarations"

        ''' <summary>
        ''' Empty by default, which matches none of the BMLINKS_ constants. The setter stores any
        ''' text as given, so nothing in this class holds the value to that set.
        ''' </summary>
        Private myEnableBmlinks As String = ""
        Private myEnablePrintSsl As String = ""
        ''' <summary>
        ''' Port numbers are kept as text, each defaulting to 1, so they pass through XML unchanged.
        ''' Nothing here parses them, so a caller converting one to a number must handle text that
        ''' is not numeric.
        ''' </summary>
        Private mySoapPortNo As String = "1"
        Private myTiffPortNo As String = "1"
        Private mySoapSslPortNo As String = "1"
        Private myTiffSslPortNo As String = "1"
        ''' <summary>
        ''' Both client timeouts default to the text 30; this class gives them no unit or range.
        ''' </summary>
        Private myClientRequestTimeOut As String = "30"
        Private myClientResponseTimeOut As String = "30"
        ''' <summary>
        ''' Empty by default; the six ADVERTISECACHEMAXAGE_ texts run from 30Min to 24Hr and none of
        ''' them is empty.
        ''' </summary>
        Private myAdvertiseCacheMaxAge As String = ""
        Private myPrintServiceName As String = "" ' RFU03818 modify
        Private myFriendlyName As String = ""
        ''' <summary>
        ''' Created with the instance, so SetupInfo is not Nothing after construction. Copy and
        ''' Equals both dereference it and throw NullReferenceException if a caller has set it to
        ''' Nothing.
        ''' </summary>
        Private mySetupInfo As New Parameter.CSetupInfo
        ''' <summary>
        ''' Empty by default, so a new instance holds neither NOTIFICATION_ENABLE nor
        ''' NOTIFICATION_DISABLE.
        ''' </summary>
        Private myEnableNotification As String = ""  ' RFU03818 add 

        'Enable Bmlinks 
        Public Const BMLINKS_ENABLE As String = "Enable"            ' RFU03818 modify
        ''' <summary>
        ''' These texts must match exactly: Equals uses case-sensitive String.Equals, so Enable and
        ''' enable count as different settings.
        ''' </summary>
        Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable" ' RFU03818 add
        Public Const BMLINKS_DISABLE As String = "Disable"          ' RFU03818 modify
        'Enable printing via port 443
        Public Const PRINTSSL_OFF As String = "Off"
        Public Const PRINTSSL_SSLONLY As String = "SslOnly"
        Public Const PRINTSSL_SSLBOTH As String = "SslBoth"
        'AdvertiseCacheMaxAge
        Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"
        Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"
        Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"
        Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"
        Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"
        Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"
        'EnableNotification ' RFU03818 add start
        Public Const NOTIFICATION_ENABLE As String = "Enable"
        Public Const NOTIFICATION_DISABLE As String = "Disable"
        ' RFU03818 add end

#End Region

#Region "Properties"

        ''' <summary>
        ''' The setter stores the text without trimming or checking, and XmlSerializer reads and
        ''' writes the value through this pair.
        ''' </summary>
        Public Property EnableBmlinks() As String
            Get
                Return myEnableBmlinks
            End Get
            Set(ByVal Value As String)
                myEnableBmlinks = Value
            End Set
        End Property

        Public Property EnablePrintSsl() As String
            Get
                Return myEnablePrintSsl
            End Get
            Set(ByVal Value As String)
                myEnablePrintSsl = Value
            End Set
        End Property

        Public Property SoapPortNo() As String
            Get
                Return mySoapPortNo
            End Get
            Set(ByVal Value As String)
                mySoapPortNo = Value
            End Set
        End Property

        Public Property TiffPortNo() As String
            Get
                Return myTiffPortNo
            End Get
            Set(ByVal Value As String)
                myTiffPortNo = Value
            End Set
        End Property

        Public Property SoapSslPortNo() As String
            Get
                Return mySoapSslPortNo
            End Get
            Set(ByVal Value As String)
                mySoapSslPortNo = Value
            End Set
        End Property

        Public Property TiffSslPortNo() As String
            Get
                Return myTiffSslPortNo
            End Get
            Set(ByVal Value As String)
                myTiffSslPortNo = Value
            End Set
        End Property

        Public Property ClientRequestTimeOut() As String
            Get
                Return myClientRequestTimeOut
            End Get
            Set(ByVal Value As String)
                myClientRequestTimeOut = Value
            End Set
        End Property

        Public Property ClientResponseTimeOut() As String
            Get
                Return myClientResponseTimeOut
            End Get
            Set(ByVal Value As String)
                myClientResponseTimeOut = Value
            End Set
        End Property

        Public Property AdvertiseCacheMaxAge() As String
            Get
                Return myAdvertiseCacheMaxAge
            End Get
            Set(ByVal Value As String)
                myAdvertiseCacheMaxAge = Value
            End Set
        End Property

        '' RFU03818 modify start
        Public Property PrintServiceName() As String
            Get
                Return myPrintServiceName
            End Get
            Set(ByVal Value As String)
                myPrintServiceName = Value
            End Set
        End Property
        '' RFU03818 modify end

        Public Property FriendlyName() As String
            Get
                Return myFriendlyName
            End Get
            Set(ByVal Value As String)
                myFriendlyName = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter keeps the reference passed in, so later changes made through the caller's
        ''' object show up here too.
        ''' </summary>
        Public Property SetupInfo() As Parameter.CSetupInfo
            Get
                Return mySetupInfo
            End Get
            Set(ByVal Value As Parameter.CSetupInfo)
                mySetupInfo = Value
            End Set
        End Property

        '' RFU03818 add start
        Public Property EnableNotification() As String
            Get
                Return myEnableNotification
            End Get
            Set(ByVal value As String)
                myEnableNotification = value
            End Set
        End Property
        '' RFU03818 add end

#End Region

#Region "Constractor"

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create the instance before
        ''' filling properties; all defaults come from the field initializers.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' Builds a new instance property by property. Sharing the strings is harmless because .NET
        ''' strings are immutable. SetupInfo is taken from CSetupInfo.Copy rather than this
        ''' instance's reference.
        ''' </summary>
        Public Function Copy() As CBmlinksSetting
            Dim objCopy As New CBmlinksSetting
            With objCopy
                .EnableBmlinks = Me.EnableBmlinks
                .EnablePrintSsl = Me.EnablePrintSsl
                .SoapPortNo = Me.SoapPortNo
                .TiffPortNo = Me.TiffPortNo
                .SoapSslPortNo = Me.SoapSslPortNo
                .TiffSslPortNo = Me.TiffSslPortNo
                .ClientRequestTimeOut = Me.ClientRequestTimeOut
                .ClientResponseTimeOut = Me.ClientResponseTimeOut
                .AdvertiseCacheMaxAge = Me.AdvertiseCacheMaxAge
                .PrintServiceName = Me.PrintServiceName  ' RFU03818 modify
                .FriendlyName = Me.FriendlyName
                .SetupInfo = Me.SetupInfo.Copy
                .EnableNotification = Me.EnableNotification ' RFU03818 add
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Overloads adds a typed overload and leaves Object.Equals(Object) and GetHashCode
        ''' inherited, so calls through an Object reference and hash-based collections still use
        ''' reference identity. It needs a non-Nothing objInfo and non-Nothing strings on this
        ''' instance, because String.Equals is called on this side's value. A Nothing on the other
        ''' side just gives False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean
            With objInfo
                If Not Me.EnableBmlinks.Equals(.EnableBmlinks) Then Return False
                If Not Me.EnablePrintSsl.Equals(.EnablePrintSsl) Then Return False
                ' Ports compare as text, so 80 against 080 returns False even though both name the
                ' same number.
                If Not Me.SoapPortNo.Equals(.SoapPortNo) Then Return False
                If Not Me.TiffPortNo.Equals(.TiffPortNo) Then Return False
                If Not Me.SoapSslPortNo.Equals(.SoapSslPortNo) Then Return False
                If Not Me.TiffSslPortNo.Equals(.TiffSslPortNo) Then Return False
                If Not Me.ClientRequestTimeOut.Equals(.ClientRequestTimeOut) Then Return False
                If Not Me.ClientResponseTimeOut.Equals(.ClientResponseTimeOut) Then Return False
                If Not Me.AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge) Then Return False
                If Not Me.PrintServiceName.Equals(.PrintServiceName) Then Return False ' RFU03818 modify
                If Not Me.FriendlyName.Equals(.FriendlyName) Then Return False
                If Not Me.SetupInfo.Equals(.SetupInfo) Then Return False
                If Not Me.EnableNotification.Equals(.EnableNotification) Then Return False    ' RFU03818 add

            End With

            ' Reached only when all thirteen comparisons matched.
            Return True
        End Function

#End Region

    End Class
End Namespace
