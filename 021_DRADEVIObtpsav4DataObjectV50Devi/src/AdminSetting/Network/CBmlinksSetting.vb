' Holds one BMLinks network setting as text members for XML serialization, with a deep Copy and a
' member-by-member Equals. Every value is kept exactly as assigned. The public constants list the
' expected texts for the enable mode, print SSL mode, advertise cache age and notification, but
' nothing in the class checks values against them. Copy builds a new instance and calls
' SetupInfo.Copy, so the clone does not share the nested object. Equals compares the same thirteen
' members in the same order and stops at the first difference. Copy needs SetupInfo to be set, and
' Equals also needs each string on this instance to be non-Nothing.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>CBmlinksSetting</summary>
    <XmlType(TypeName:="BmlinksSetting")> _
    Public Class CBmlinksSetting

        ''' <summary>
        ''' Texts for EnableBmlinks. BMLINKS_ENABLE holds the same text as NOTIFICATION_ENABLE, so a
        ''' value on its own does not show which member it came from.
        ''' </summary>
        Public Const BMLINKS_ENABLE As String = "Enable"              ' Enable.
        Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"  ' Print Disable.
        Public Const BMLINKS_DISABLE As String = "Disable"            ' Disable.

        ''' <summary>
        ''' Texts for EnablePrintSsl. Equals compares ordinally and is case-sensitive, so a stored
        ''' "SslOnly" does not match "sslonly".
        ''' </summary>
        Public Const PRINTSSL_OFF As String = "Off"                    ' Print Protocol is Off.
        Public Const PRINTSSL_SSLONLY As String = "SslOnly"            ' Print Protocol is Ssl Only.
        Public Const PRINTSSL_SSLBOTH As String = "SslBoth"            ' Print Protocol is Both.

        ''' <summary>
        ''' Texts for AdvertiseCacheMaxAge. The unit is part of the string, and nothing in this
        ''' class parses it into a number.
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"    '30 min
        Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"        '1 hr
        Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"        '3 hr
        Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"        '6 hr
        Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"      '12 hr
        Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"      '24 hr

        Public Const NOTIFICATION_ENABLE As String = "Enable"          ' Enable.
        Public Const NOTIFICATION_DISABLE As String = "Disable"        ' Disable.

        ' Ver.4.1.7.0 Add start

        Private myEnableBmlinks As String = ""
        ''' <summary>
        ''' Starts empty, which matches none of the BMLINKS_ constants; a fresh instance holds no
        ''' mode text until one is assigned.
        ''' </summary>
        Public Property EnableBmlinks() As String
            Get
                Return Me.myEnableBmlinks
            End Get
            Set(ByVal Value As String)
                Me.myEnableBmlinks = Value
            End Set
        End Property
        Private myEnablePrintSsl As String = ""
        Public Property EnablePrintSsl() As String
            Get
                Return Me.myEnablePrintSsl
            End Get
            Set(ByVal Value As String)
                Me.myEnablePrintSsl = Value
            End Set
        End Property

        ' ---Ver.4.0.5.0 Mod start 20141006
        Private mySoapPortNo As String = "1"
        ' ---Ver.4.0.5.0 Mod end 20141006
        Public Property SoapPortNo() As String
            Get
                ' The four port members start as "1" and are kept as text with no numeric or range
                ' check. Any string the setter receives is stored and later compared as text, so
                ' "1" and "01" are unequal in Equals.
                Return Me.mySoapPortNo
            End Get
            Set(ByVal Value As String)
                Me.mySoapPortNo = Value
            End Set
        End Property

        ' ---Ver.4.0.5.0 Mod start 20141006
        Private myTiffPortNo As String = "1"
        ' ---Ver.4.0.5.0 Mod end 20141006
        Public Property TiffPortNo() As String
            Get
                Return Me.myTiffPortNo
            End Get
            Set(ByVal Value As String)
                Me.myTiffPortNo = Value
            End Set
        End Property

        ' ---Ver.4.0.5.0 Mod start 20141006
        Private mySoapSslPortNo As String = "1"
        ' ---Ver.4.0.5.0 Mod end 20141006
        Public Property SoapSslPortNo() As String
            Get
                Return Me.mySoapSslPortNo
            End Get
            Set(ByVal Value As String)
                Me.mySoapSslPortNo = Value
            End Set
        End Property

        ' ---Ver.4.0.5.0 Mod start 20141006
        Private myTiffSslPortNo As String = "1"
        ' ---Ver.4.0.5.0 Mod end 20141006
        Public Property TiffSslPortNo() As String
            Get
                Return Me.myTiffSslPortNo
            End Get
            Set(ByVal Value As String)
                Me.myTiffSslPortNo = Value
            End Set
        End Property

        ' ---Ver.4.0.5.0 Mod start 20141006
        Private myClientRequestTimeOut As String = "30"
        ' ---Ver.4.0.5.0 Mod end 20141006
        Public Property ClientRequestTimeOut() As String
            Get
                ' Both timeouts start as "30" and are plain text like the ports: "30" and "030"
                ' compare unequal, and no conversion to a number happens here.
                Return Me.myClientRequestTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myClientRequestTimeOut = Value
            End Set
        End Property

        ' ---Ver.4.0.5.0 Mod start 20141006
        Private myClientResponseTimeOut As String = "30"
        ' ---Ver.4.0.5.0 Mod end 20141006
        Public Property ClientResponseTimeOut() As String
            Get
                Return Me.myClientResponseTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myClientResponseTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts empty rather than as one of the ADVERTISECACHEMAXAGE_ texts.
        ''' </summary>
        Private myAdvertiseCacheMaxAge As String = ""
        Public Property AdvertiseCacheMaxAge() As String
            Get
                Return Me.myAdvertiseCacheMaxAge
            End Get
            Set(ByVal Value As String)
                Me.myAdvertiseCacheMaxAge = Value
            End Set
        End Property

        Private myPrintServiceName As String = ""
        Public Property PrintServiceName() As String
            Get
                Return Me.myPrintServiceName
            End Get
            Set(ByVal Value As String)
                Me.myPrintServiceName = Value
            End Set
        End Property

        Private myFriendlyName As String = ""
        Public Property FriendlyName() As String
            Get
                Return Me.myFriendlyName
            End Get
            Set(ByVal Value As String)
                Me.myFriendlyName = Value
            End Set
        End Property

        ''' <summary>
        ''' Created together with the instance so that Copy and Equals can call into it on a fresh
        ''' object. Assigning Nothing through the setter makes both of them throw
        ''' NullReferenceException.
        ''' </summary>
        Private mySetupInfo As New Parameter.CSetupInfo
        Public Property SetupInfo() As Parameter.CSetupInfo
            Get
                Return Me.mySetupInfo
            End Get
            Set(ByVal Value As Parameter.CSetupInfo)
                Me.mySetupInfo = Value
            End Set
        End Property
        Private myEnableNotification As String = ""
        Public Property EnableNotification() As String
            Get
                Return Me.myEnableNotification
            End Get
            Set(ByVal Value As String)
                Me.myEnableNotification = Value
            End Set
        End Property
        ' Ver.4.1.7.0 Add end
        ''' <summary>CBmlinksSetting</summary>
        Public Sub New()

        End Sub

#Region "Copy"
        ''' <summary>Copy</summary>
        Public Function Copy() As CBmlinksSetting

            ' The copy is filled through the property setters. Strings are immutable, so sharing
            ' them is harmless; only SetupInfo needs its own copy.
            Dim objInfo As New CBmlinksSetting

            With objInfo

                .EnableBmlinks = Me.EnableBmlinks
                .EnablePrintSsl = Me.EnablePrintSsl
                .SoapPortNo = Me.SoapPortNo
                .TiffPortNo = Me.TiffPortNo
                .SoapSslPortNo = Me.SoapSslPortNo
                .TiffSslPortNo = Me.TiffSslPortNo
                .ClientRequestTimeOut = Me.ClientRequestTimeOut
                .ClientResponseTimeOut = Me.ClientResponseTimeOut
                .AdvertiseCacheMaxAge = Me.AdvertiseCacheMaxAge
                .PrintServiceName = Me.PrintServiceName
                .FriendlyName = Me.FriendlyName
                ' Deep copy: without it the clone and the original would share one CSetupInfo, and
                ' a change made through either would show in both. DirectCast requires the
                ' returned object to be a CSetupInfo.
                .SetupInfo = DirectCast(Me.SetupInfo.Copy(), Parameter.CSetupInfo)
                .EnableNotification = Me.EnableNotification

            End With

            ' Assigning to the function name sets the return value, so clearing objInfo afterwards
            ' only drops the local reference and the caller still receives the new object.
            Copy = objInfo

            objInfo = Nothing

        End Function
#End Region

#Region "Original Overloaded Functions"
        ''' <summary>Equals</summary>
        Public Overloads Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean
            ' Only calls whose argument is statically typed CBmlinksSetting reach this overload;
            ' an argument typed Object goes to Object.Equals. objInfo must not be Nothing, or the
            ' first member access throws NullReferenceException.
            With objInfo

                ' ---Ver.4.0.5.0 Add start Bug#24234 20140926
                'Enable
                If Not Me.EnableBmlinks.Equals(.EnableBmlinks) Then
                    ' String.Equals is ordinal and case-sensitive, so "Enable" against "enable"
                    ' returns False. A Nothing on this side throws; a Nothing on the other side
                    ' just compares unequal.
                    Return False
                End If

                'PrintProtocol
                If Not Me.EnablePrintSsl.Equals(.EnablePrintSsl) Then
                    Return False
                End If
                ' ---Ver.4.0.5.0 Add end Bug#24234 20140926

                'SoapPort
                If Not Me.SoapPortNo.Equals(.SoapPortNo) Then
                    Return False
                End If

                'TiffPort
                If Not Me.TiffPortNo.Equals(.TiffPortNo) Then
                    Return False
                End If

                'SoapSslPort
                If Not Me.SoapSslPortNo.Equals(.SoapSslPortNo) Then
                    Return False
                End If

                'TiffSslPort
                If Not Me.TiffSslPortNo.Equals(.TiffSslPortNo) Then
                    Return False
                End If

                'ClientRequestTimeOut
                If Not Me.ClientRequestTimeOut.Equals(.ClientRequestTimeOut) Then
                    Return False
                End If

                'ClientResponseTimeOut
                If Not Me.ClientResponseTimeOut.Equals(.ClientResponseTimeOut) Then
                    Return False
                End If

                'AdvertiseCacheMaxAge
                If Not Me.AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge) Then
                    Return False
                End If

                'PrintServiceName
                If Not Me.PrintServiceName.Equals(.PrintServiceName) Then
                    Return False
                End If

                ' FriendlyName
                If Not Me.FriendlyName.Equals(.FriendlyName) Then
                    Return False
                End If

                ' ---Add 2011/07/26 -------------------------------------------------------------------------------->>>>>
                ' SetupInfo
                If Not Me.SetupInfo.Equals(.SetupInfo) Then
                    ' Comparison of the nested object is left to CSetupInfo.Equals, so this check
                    ' goes only as deep as that method does.
                    Return False
                End If
                ' ---Add 2011/07/26 --------------------------------------------------------------------------------<<<<<

                ' EnableNotification
                If Not Me.EnableNotification.Equals(.EnableNotification) Then
                    Return False
                End If

            End With

            ' objInfo is passed ByVal, so clearing it changes only this method's reference; the
            ' caller's variable still points to its object.
            objInfo = Nothing
            ' Reached only when all thirteen members matched.
            Return True

        End Function
#End Region

    End Class
End Namespace
