' Holds a device's NetWare settings as an XML-serializable object: string flags and choices, plus
' two nested lists created in the constructor. Copy and Equals walk the same seven properties and
' hand the two lists to their own Copy and Equals. Both lists must therefore be non-Nothing when
' either method runs. The Is-prefixed Boolean properties convert the flag text with CBool and are
' excluded from the XML.
Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Network")> _
   Public Class CNetWare
        ''' <summary>
        ''' Maximum entry counts for PServerList and NPrinterList; the setters, Copy and Equals in
        ''' this class do not check them.
        ''' </summary>
        Public Const PServerList_MAX As Integer = 1
        Public Const NPrinterList_MAX As Integer = 1
        ''' <summary>
        ''' Text values meant for FrameType and PrintMode; both properties are plain strings and
        ''' accept any input.
        ''' </summary>
        Public Const FrameType_Auto As String = "Auto"
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        Public Const FrameType_EthernetII As String = "EthernetII"
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"
        Public Const PrintMode_PServer As String = "PServer"
        Public Const PrintMode_NPrinter As String = "NPrinter"

        Private myEnable As String = Boolean.FalseString  '[É[c] ON  or  OFF
        Private myFrameType As String = FrameType_Auto    '[É[c] Auto(ìÆìI)/Ethernet 802.3 /Ethernet II /Ethernet 802.2 /Ethernet SNAP
        Private myPrintMode As String = PrintMode_PServer  '[É[c] P-Server/N-Printer
        ''' <summary>
        ''' The one flag here that starts as Boolean.TrueString. A new instance therefore reports
        ''' IsEnableAuthenticationSystem = True while IsEnable and IsEnableIpx start False.
        ''' </summary>
        Private myEnableAuthenticationSystem As String = Boolean.TrueString   '[É[c] ON  or  OFF
        Private myEnableIpx As String = Boolean.FalseString    '[É[c] ON  or  OFF
        Private myPServerList As Parameter.CPServerList   '[É[c] Å¶âìZÍÇZÇbÉgÇπÇ¡ÇØ
        Private myNPrinterList As Parameter.CNPrinterList  '[É[c] Å¶âìZÍÇZÇbÉgÇπÇ¡ÇØ

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property FrameType() As String
            Get
                Return myFrameType
            End Get
            Set(ByVal Value As String)
                myFrameType = Value
            End Set
        End Property

        Public Property PrintMode() As String
            Get
                Return myPrintMode
            End Get
            Set(ByVal Value As String)
                myPrintMode = Value
            End Set
        End Property

        Public Property EnableAuthenticationSystem() As String
            Get
                Return myEnableAuthenticationSystem
            End Get
            Set(ByVal Value As String)
                myEnableAuthenticationSystem = Value
            End Set
        End Property
        Public Property EnableIpx() As String
            Get
                Return myEnableIpx
            End Get
            Set(ByVal Value As String)
                myEnableIpx = Value
            End Set
        End Property
        Public Property PServerList() As Parameter.CPServerList
            Get
                Return myPServerList
            End Get
            Set(ByVal Value As Parameter.CPServerList)
                myPServerList = Value
            End Set
        End Property

        Public Property NPrinterList() As Parameter.CNPrinterList
            Get
                Return myNPrinterList
            End Get
            Set(ByVal Value As Parameter.CNPrinterList)
                myNPrinterList = Value
            End Set
        End Property

        ''' <summary>
        ''' Creates both lists so that a new instance, including the one Copy starts from, does not
        ''' hold Nothing in either list property.
        ''' </summary>
        Sub New()
            myPServerList = New Parameter.CPServerList
            myNPrinterList = New Parameter.CNPrinterList
        End Sub

        ''' <summary>
        ''' Strings are assigned directly. Each list is replaced by whatever its own Copy returns,
        ''' which overwrites the empty list the constructor made.
        ''' </summary>
        Function Copy() As CNetWare
            Dim cClass As New CNetWare
            With cClass
                .Enable = Me.Enable
                .FrameType = Me.FrameType
                .PrintMode = Me.PrintMode
                .EnableAuthenticationSystem = Me.EnableAuthenticationSystem
                .EnableIpx = Me.EnableIpx
                .PServerList = Me.PServerList.Copy
                .NPrinterList = Me.NPrinterList.Copy
             End With
            Return cClass
        End Function
        ''' <summary>
        ''' Reads objInfo directly inside the With block, which behaves the same as the dot form.
        ''' The string comparisons are case-sensitive: FrameType "Auto" against "auto" gives False.
        ''' This is Overloads rather than Overrides, so an Object-typed call uses reference
        ''' equality, and objInfo = Nothing throws NullReferenceException.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CNetWare) As Boolean
            With objInfo 
                If Not Me.Enable.Equals(objInfo.Enable) Then Return False
                If Not Me.FrameType.Equals(objInfo.FrameType) Then Return False
                If Not Me.PrintMode.Equals(objInfo.PrintMode) Then Return False
                If Not Me.EnableAuthenticationSystem.Equals(objInfo.EnableAuthenticationSystem) Then Return False
                If Not Me.EnableIpx.Equals(objInfo.EnableIpx) Then Return False
                If Not Me.PServerList.Equals(objInfo.PServerList) Then Return False
                If Not Me.NPrinterList.Equals(objInfo.NPrinterList) Then Return False

                Return True
            End With
        End Function

        ''' <summary>
        ''' The Boolean views of Enable, EnableIpx and EnableAuthenticationSystem share one rule.
        ''' Reads use CBool, which throws InvalidCastException on text that is neither a Boolean
        ''' word nor a number; writes store "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnableIpx() As Boolean
            Get
                Return CBool(myEnableIpx)
            End Get
            Set(ByVal Value As Boolean)
                myEnableIpx = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                Return CBool(myEnableAuthenticationSystem)
            End Get
            Set(ByVal Value As Boolean)
                myEnableAuthenticationSystem = Value
            End Set
        End Property
    End Class

End Namespace
