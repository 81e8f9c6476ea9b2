' Holds the Windows networking and web service settings as XML-serializable objects, each with a
' deep Copy and a field-by-field Equals. CWindowsNetwork keeps workgroup, host and comment text
' plus nested scan, print, WINS and SMB parts. CWebServiceSetting groups five nested service
' parts. Both classes hand copying and comparing down to those parts' own Copy and Equals. On/Off
' flags are stored as strings so XmlSerializer writes them as text, while XmlIgnore Boolean
' properties convert them for use in code.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' XmlSerializer writes this class under the type name WindowsNetwork rather than its class
    ''' name.
    ''' </summary>
    <XmlType(TypeName:="WindowsNetwork")> _
    Public Class CWindowsNetwork
        Private myWorkGroup As String = ""
        Private myHost As String = ""
        Private myComment As String = ""

        ''' <summary>
        ''' Nested parts start as new instances, so Copy and Equals can call into them directly
        ''' unless a setter assigns Nothing.
        ''' </summary>
        Private myScanFunction As New Parameter.CScanFunction()
        Private myPrintFunction As New Parameter.CPrintFunction()
        Private myWins As New Parameter.CWins()
        ''' <summary>
        ''' Declared String but initialised with False, so it holds the text "False", and IsEnable
        ''' converts it to and from Boolean. It is private and its only accessor is XmlIgnore, so
        ''' XmlSerializer does not write it.
        ''' </summary>
        Private myEnable As String = False
        Private mySmbServerSetting As New Parameter.CSmbServerSetting
        ''' <summary>
        ''' Serialized On/Off text behind DirectHosting; the "Off" default means a new object
        ''' reports direct hosting as disabled.
        ''' </summary>
        Private myDirectHosting As String = FUNC_STATUS_OFF
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"
        Public Property WorkGroup() As String
            Get
                Return myWorkGroup
            End Get
            Set(ByVal value As String)
                myWorkGroup = value
            End Set
        End Property
        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal value As String)
                myHost = value
            End Set
        End Property
        Public Property Comment() As String
            Get
                Return myComment
            End Get
            Set(ByVal value As String)
                myComment = value
            End Set
        End Property
        Public Property ScanFunction() As Parameter.CScanFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal value As Parameter.CScanFunction)
                myScanFunction = value
            End Set
        End Property

        Public Property PrintFunction() As Parameter.CPrintFunction
            Get
                Return myPrintFunction
            End Get
            Set(ByVal value As Parameter.CPrintFunction)
                myPrintFunction = value
            End Set
        End Property

        Public Property Wins() As Parameter.CWins
            Get
                Return myWins
            End Get
            Set(ByVal value As Parameter.CWins)
                myWins = value
            End Set
        End Property

        Public Property SmbServerSetting() As Parameter.CSmbServerSetting
            Get
                Return mySmbServerSetting
            End Get
            Set(ByVal value As Parameter.CSmbServerSetting)
                mySmbServerSetting = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Property DirectHosting() As String
            Get
                Return myDirectHosting
            End Get
            Set(ByVal value As String)
                myDirectHosting = value
            End Set
        End Property

        ''' <summary>
        ''' Builds an independent copy. Strings are assigned as they are, nested parts are cloned
        ''' through their own Copy so edits to the copy never reach this instance, and the enable
        ''' flag passes through IsEnable as a Boolean.
        ''' </summary>
        Public Function Copy() As CWindowsNetwork
            Dim objInfo As New CWindowsNetwork()

            With objInfo
                .WorkGroup = WorkGroup
                .Host = Host
                .Comment = Comment
                .ScanFunction = ScanFunction.Copy()
                .PrintFunction = PrintFunction.Copy()
                .Wins = Wins.Copy()
                .SmbServerSetting = SmbServerSetting.Copy
                .DirectHosting = DirectHosting
                .IsEnable = IsEnable
            End With
            Return objInfo
        End Function


        ''' <summary>
        ''' Overloads, not overrides, Object.Equals, so this comparison runs only when the argument
        ''' is typed CWindowsNetwork; through an Object reference the inherited reference equality
        ''' applies. objInfo and each compared field of this instance must be non-Nothing. Strings
        ''' compare ordinally and case-sensitively, so "Off" and "off" differ.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
            With objInfo
                If Not WorkGroup.Equals(.WorkGroup) Then
                    Return False
                End If

                If Not Host.Equals(.Host) Then
                    Return False
                End If

                If Not Comment.Equals(.Comment) Then
                    Return False
                End If

                If Not ScanFunction.Equals(.ScanFunction) Then
                    Return False
                End If

                If Not PrintFunction.Equals(.PrintFunction) Then
                    Return False
                End If

                If Not Wins.Equals(.Wins) Then
                    Return False
                End If

                If Not SmbServerSetting.Equals(.SmbServerSetting) Then
                    Return False
                End If

                If Not DirectHosting.Equals(.DirectHosting) Then
                    Return False
                End If

            End With

            Return True
        End Function
        ''' <summary>
        ''' Any stored text other than exactly "Off" reads as True, so "On", "off" and "" all give
        ''' True. The setter only writes "On" or "Off", and the XML carries the value through
        ''' DirectHosting.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                If myDirectHosting = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myDirectHosting = FUNC_STATUS_ON
                Else
                    myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' CBool accepts "True" or "False" in any case and numeric text such as "1"; any other text
        ''' in myEnable raises InvalidCastException. The setter stores the Boolean as the text
        ''' "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property
    End Class
End Namespace

Namespace AdminSetting.Network
    ''' <summary>
    ''' Groups the web service, print, scan, distributed scan and DPWS extension parts, each created
    ''' at construction so Copy and Equals can call into them without checks.
    ''' </summary>
    <XmlType(TypeName:="WebServiceSetting")> _
    Public Class CWebServiceSetting
        Private myWebService As New Parameter.CWebService

        Private myPrintService As New Parameter.CPrintService

        Private myScanService As New Parameter.CScanService

        Private myDistributedScanSetting As New Parameter.CDistributedScanSetting


        Private myDpwsExtensionSetting As New Parameter.CDpwsExtensionSetting


        Public Property WebService() As Parameter.CWebService
            Get
                Return myWebService
            End Get
            Set(ByVal value As Parameter.CWebService)
                myWebService = value
            End Set
        End Property

        Public Property PrintService() As Parameter.CPrintService
            Get
                Return myPrintService
            End Get
            Set(ByVal value As Parameter.CPrintService)
                myPrintService = value
            End Set
        End Property

        Public Property ScanService() As Parameter.CScanService
            Get
                Return myScanService
            End Get
            Set(ByVal value As Parameter.CScanService)
                myScanService = value
            End Set
        End Property


        Public Property DistributedScanSetting() As Parameter.CDistributedScanSetting
            Get
                Return myDistributedScanSetting
            End Get
            Set(ByVal value As Parameter.CDistributedScanSetting)
                myDistributedScanSetting = value
            End Set
        End Property

        Public Property DpwsExtensionSetting() As Parameter.CDpwsExtensionSetting
            Get
                Return myDpwsExtensionSetting
            End Get
            Set(ByVal value As Parameter.CDpwsExtensionSetting)
                myDpwsExtensionSetting = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Deep copy: every part is cloned through its own Copy, so the result shares no nested
        ''' object with this instance.
        ''' </summary>
        Public Function Copy() As CWebServiceSetting
            Dim objInfo As New CWebServiceSetting()

            With objInfo
                .WebService = WebService.Copy()
                .PrintService = PrintService.Copy()
                .ScanService = ScanService.Copy()
                .DistributedScanSetting = DistributedScanSetting.Copy()
                .DpwsExtensionSetting = DpwsExtensionSetting.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the five parts in order and stops at the first mismatch. Like the
        ''' CWindowsNetwork overload, it runs only for an argument typed CWebServiceSetting, and
        ''' objInfo must not be Nothing.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean
            With objInfo
                If Not WebService.Equals(.WebService) Then
                    Return False
                End If

                If Not PrintService.Equals(.PrintService) Then
                    Return False
                End If
                If Not ScanService.Equals(.ScanService) Then
                    Return False
                End If


                If Not DistributedScanSetting.Equals(.DistributedScanSetting) Then
                    Return False
                End If


                If Not DpwsExtensionSetting.Equals(.DpwsExtensionSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function


    End Class
End Namespace

