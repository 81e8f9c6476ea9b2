' Holds the BMLinks settings: enable and SSL modes, SOAP and TIFF port numbers with SSL variants,
' client timeouts, advertise cache age, service and friendly names, a nested setup object and a
' notification flag. Every value is kept as text, so it serializes unchanged under the XML type
' BmlinksSetting, and no setter parses or checks it. The constructor gives each field a non-null
' default, which Copy and Equals need because they call members on every field. Copy and Equals
' walk the same fields in the same order, so a new field has to go into the constructor, Copy and
' Equals together.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlTypeAttribute(TypeName:="BmlinksSetting")> _
    Public Class CBmlinksSetting

#Region "Const Valiable"
        ''' <summary>
        ''' Candidate texts, grouped by name prefix; the properties accept any string.
        ''' BMLINKS_ENABLE and NOTIFICATION_ENABLE are both Enable, so a stored Enable does not by
        ''' itself show which constant set it.
        ''' </summary>
        Public Const BMLINKS_ENABLE As String = "Enable"
        Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"
        Public Const BMLINKS_DISABLE As String = "Disable"
        Public Const PRINTSSL_OFF As String = "Off"
        Public Const PRINTSSL_SSLONLY As String = "SslOnly"
        Public Const PRINTSSL_SSLBOTH As String = "SslBoth"
        ''' <summary>
        ''' The empty constructor defaults of EnableBmlinks, EnablePrintSsl and AdvertiseCacheMaxAge
        ''' match none of these constants until a caller assigns one.
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"
        Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"
        Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"
        Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"
        Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"
        Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"
        Public Const NOTIFICATION_ENABLE As String = "Enable"
        Public Const NOTIFICATION_DISABLE As String = "Disable"
#End Region

#Region "Member Valiable"
        ''' <summary>
        ''' Every field is text, ports and timeouts included, so no numeric rule is applied in this
        ''' class.
        ''' </summary>
        Private myEnableBmlinks As String
        Private myEnablePrintSsl As String
        Private mySoapPortNo As String
        Private myTiffPortNo As String
        Private mySoapSslPortNo As String
        Private myTiffSslPortNo As String
        Private myClientRequestTimeOut As String
        Private myClientResponseTimeOut As String
        Private myAdvertiseCacheMaxAge As String
        Private myPrintServiceName As String
        Private myFriendlyName As String
        ''' <summary>
        ''' Nested object: Copy passes it through its own Copy, and Equals compares it through its
        ''' own Equals.
        ''' </summary>
        Private mySetupInfo As CSetupInfo

        'v2.0.2.0追加分
        Private myEnableNotification As String

#End Region

#Region "Property"
        Public Property EnableBmlinks() As String
            Get
                Return myEnableBmlinks
            End Get
            Set(ByVal value As String)
                myEnableBmlinks = value
            End Set
        End Property

        Public Property EnablePrintSsl() As String
            Get
                Return myEnablePrintSsl
            End Get
            Set(ByVal value As String)
                myEnablePrintSsl = value
            End Set
        End Property

        ''' <summary>
        ''' Port numbers are held as text, so 1 and 01 count as different values in Equals even
        ''' though both name port 1.
        ''' </summary>
        Public Property SoapPortNo() As String
            Get
                Return mySoapPortNo
            End Get
            Set(ByVal value As String)
                mySoapPortNo = value
            End Set
        End Property

        Public Property TiffPortNo() As String
            Get
                Return myTiffPortNo
            End Get
            Set(ByVal value As String)
                myTiffPortNo = value
            End Set
        End Property

        Public Property SoapSslPortNo() As String
            Get
                Return mySoapSslPortNo
            End Get
            Set(ByVal value As String)
                mySoapSslPortNo = value
            End Set
        End Property

        Public Property TiffSslPortNo() As String
            Get
                Return myTiffSslPortNo
            End Get
            Set(ByVal value As String)
                myTiffSslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Timeouts are text as well; the constructor puts 30 in both, and no unit or range is
        ''' enforced here.
        ''' </summary>
        Public Property ClientRequestTimeOut() As String
            Get
                Return myClientRequestTimeOut
            End Get
            Set(ByVal value As String)
                myClientRequestTimeOut = value
            End Set
        End Property

        Public Property ClientResponseTimeOut() As String
            Get
                Return myClientResponseTimeOut
            End Get
            Set(ByVal value As String)
                myClientResponseTimeOut = value
            End Set
        End Property

        Public Property AdvertiseCacheMaxAge() As String
            Get
                Return myAdvertiseCacheMaxAge
            End Get
            Set(ByVal value As String)
                myAdvertiseCacheMaxAge = value
            End Set
        End Property

        Public Property PrintServiceName() As String
            Get
                Return myPrintServiceName
            End Get
            Set(ByVal value As String)
                myPrintServiceName = value
            End Set
        End Property

        Public Property FriendlyName() As String
            Get
                Return myFriendlyName
            End Get
            Set(ByVal value As String)
                myFriendlyName = value
            End Set
        End Property

        Public Property SetupInfo() As CSetupInfo
            Get
                Return mySetupInfo
            End Get
            Set(ByVal value As CSetupInfo)
                mySetupInfo = value
            End Set
        End Property

        'v2.0.2.0追加分
        Public Property EnableNotification() As String
            Get
                Return myEnableNotification
            End Get
            Set(ByVal value As String)
                myEnableNotification = value
            End Set
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Port fields start at 1 and timeouts at 30. Every other string starts empty rather than
        ''' Nothing, so Equals on two new instances returns True instead of throwing.
        ''' </summary>
        Public Sub New()
            myEnableBmlinks = ""
            myEnablePrintSsl = ""
            mySoapPortNo = "1"
            myTiffPortNo = "1"
            mySoapSslPortNo = "1"
            myTiffSslPortNo = "1"
            myClientRequestTimeOut = "30"
            myClientResponseTimeOut = "30"
            myAdvertiseCacheMaxAge = ""
            myPrintServiceName = ""
            myFriendlyName = ""
            mySetupInfo = New CSetupInfo
            myEnableNotification = ""

        End Sub
#End Region

        ''' <summary>
        ''' Strings are assigned directly, which is enough because .NET strings cannot be changed in
        ''' place. SetupInfo is passed through its Copy method rather than assigned.
        ''' </summary>
        Public Function Copy() As CBmlinksSetting
            Dim [myClass] As New CBmlinksSetting

            With [myClass]
                .EnableBmlinks = EnableBmlinks
                .EnablePrintSsl = EnablePrintSsl
                .SoapPortNo = SoapPortNo
                .TiffPortNo = TiffPortNo
                .SoapSslPortNo = SoapSslPortNo
                .TiffSslPortNo = TiffSslPortNo
                .ClientRequestTimeOut = ClientRequestTimeOut
                .ClientResponseTimeOut = ClientResponseTimeOut
                .AdvertiseCacheMaxAge = AdvertiseCacheMaxAge
                .PrintServiceName = PrintServiceName
                .FriendlyName = FriendlyName
                .SetupInfo = SetupInfo.Copy
                .EnableNotification = EnableNotification

            End With

            Return [myClass]
        End Function

        ''' <summary>
        ''' Compares with String.Equals, which is ordinal and case-sensitive. ClientRequestTimeOut
        ''' 30 against 030 gives False, and so does SslOnly against sslonly. It stops at the first
        ''' mismatch and throws NullReferenceException if objInfo or any compared field is Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean
            With objInfo

                If EnableBmlinks.Equals(.EnableBmlinks) = False Then Return False
                If EnablePrintSsl.Equals(.EnablePrintSsl) = False Then Return False
                If SoapPortNo.Equals(.SoapPortNo) = False Then Return False
                If TiffPortNo.Equals(.TiffPortNo) = False Then Return False
                If SoapSslPortNo.Equals(.SoapSslPortNo) = False Then Return False
                If TiffSslPortNo.Equals(.TiffSslPortNo) = False Then Return False
                If ClientRequestTimeOut.Equals(.ClientRequestTimeOut) = False Then Return False
                If ClientResponseTimeOut.Equals(.ClientResponseTimeOut) = False Then Return False
                If AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge) = False Then Return False
                If PrintServiceName.Equals(.PrintServiceName) = False Then Return False
                If FriendlyName.Equals(.FriendlyName) = False Then Return False
                If SetupInfo.Equals(.SetupInfo) = False Then Return False
                If EnableNotification.Equals(.EnableNotification) = False Then Return False

            End With
            ' Reached only when all thirteen fields match.
            Return True
        End Function
    End Class
End Namespace
