' Holds NetWare print settings as XML-serializable strings, with XmlIgnore'd Boolean properties
' converting over the same flag fields. Frame type and print mode are stored as the string
' constants declared at the top, and the PServer and NPrinter lists are nested objects. Copy and
' Equals walk the same seven properties, passing the two lists to their own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlType(TypeName:="NetWare")> _
    Public Class CNetWare
        ''' <summary>
        '''   Pserver With Value
        ''' </summary>
        Public Const PServerList_MAX As Integer = 1

        ''' <summary>
        '''   Nprinter With Value
        ''' </summary>
        Public Const NPrinterList_MAX As Integer = 1

        ''' <summary>
        ''' These are the FrameType strings, with Auto as the default in myFrameType; the setter
        ''' does not check values against them.
        ''' </summary>
        Public Const FrameType_Auto As String = "Auto"
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        Public Const FrameType_EthernetII As String = "EthernetII"
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"

        ''' <summary>
        ''' These are the PrintMode values, with PServer as the default. Both PServerList and
        ''' NPrinterList are held whichever mode is selected.
        ''' </summary>
        Public Const PrintMode_PServer As String = "PServer"
        Public Const PrintMode_NPrinter As String = "NPrinter"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Private myEnable As String = "False"

        Public Property FrameType() As String
            Get
                Return myFrameType
            End Get
            Set(ByVal Value As String)
                myFrameType = Value
            End Set
        End Property
        Private myFrameType As String = FrameType_Auto

        Public Property PrintMode() As String
            Get
                Return myPrintMode
            End Get
            Set(ByVal Value As String)
                myPrintMode = Value
            End Set
        End Property
        Private myPrintMode As String = PrintMode_PServer

        Public Property EnableAuthenticationSystem() As String
            Get
                Return myEnableAuthenticationSystem
            End Get
            Set(ByVal Value As String)
                myEnableAuthenticationSystem = Value
            End Set
        End Property
        ''' <summary>
        ''' Unlike the other flags, this one defaults to True, written as CStr(True), so
        ''' IsEnableAuthenticationSystem reads it back as True.
        ''' </summary>
        Private myEnableAuthenticationSystem As String = CStr(True)

        Public Property EnableIpx() As String
            Get
                Return myEnableIpx
            End Get
            Set(ByVal Value As String)
                myEnableIpx = Value
            End Set
        End Property
        Private myEnableIpx As String = CStr(False)

        Public Property PServerList() As Parameter.CPServerList
            Get
                Return myPServerList
            End Get
            Set(ByVal Value As Parameter.CPServerList)
                myPServerList = Value
            End Set
        End Property
        ''' <summary>
        ''' Both lists start as new instances so Copy and Equals can call into them on a freshly
        ''' built object.
        ''' </summary>
        Private myPServerList As Parameter.CPServerList = New Parameter.CPServerList

        Public Property NPrinterList() As Parameter.CNPrinterList
            Get
                Return myNPrinterList
            End Get
            Set(ByVal Value As Parameter.CNPrinterList)
                myNPrinterList = Value
            End Set
        End Property
        Private myNPrinterList As Parameter.CNPrinterList = New Parameter.CNPrinterList

        ''' <summary>
        ''' Strings are assigned as they are, while each list is given the result of its own Copy
        ''' method rather than the source's reference.
        ''' </summary>
        Public Function Copy() As CNetWare
            Dim objCopy As New CNetWare

            With objCopy
                .Enable = Me.Enable
                .FrameType = Me.FrameType
                .PrintMode = Me.PrintMode
                .EnableAuthenticationSystem = Me.EnableAuthenticationSystem
                .EnableIpx = Me.EnableIpx
                .PServerList = Me.PServerList.Copy()
                .NPrinterList = Me.NPrinterList.Copy()
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' The string fields are checked ordinally and case-sensitively before the two list
        ''' comparisons, and the method returns False at the first mismatch. For example, FrameType
        ''' "Auto" against "auto" counts as different. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNetWare) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not FrameType.Equals(.FrameType) Then
                    Return False
                End If

                If Not PrintMode.Equals(.PrintMode) Then
                    Return False
                End If

                If Not EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) Then
                    Return False
                End If

                If Not EnableIpx.Equals(.EnableIpx) Then
                    Return False
                End If

                If Not Me.PServerList.Equals(.PServerList) Then
                    Return False
                End If

                If Not Me.NPrinterList.Equals(.NPrinterList) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' This is a Boolean view over myEnable. CType accepts "True" or "False" in any letter
        ''' case, or a number, and throws InvalidCastException on other text; the setter writes
        ''' "True" or "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> Public Property IsEnableIpx() As Boolean
            Get
                Return CType(myEnableIpx, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnableIpx = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                Return CType(myEnableAuthenticationSystem, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnableAuthenticationSystem = CStr(Value)
            End Set
        End Property
    End Class

End Namespace
