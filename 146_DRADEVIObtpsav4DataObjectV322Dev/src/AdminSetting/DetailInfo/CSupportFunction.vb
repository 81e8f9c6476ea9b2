' Records which functions a device supports, each as a string that XmlSerializer writes, alongside
' XmlIgnore Boolean views of the same fields. Two encodings are mixed here. Copy, print, scan,
' fax, second fax, SIP adapter and Ifax store Boolean text read by CBool, while IP address fax and
' USB host board store On or Off. Writing through a Boolean property therefore changes the string
' the XML will carry. Copy and Equals work only on the nine string properties, which between them
' cover every field.
Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' サポート機能
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminSetting.DetailInfo")> _
    Public Class CSupportFunction

        ''' <summary>
        ''' Serialized under the property name CopyInfo; IsSupportCopy reads and writes this same
        ''' field.
        ''' </summary>
        Private myCopy As String = ""
        ''' <summary>コピー機能の有無</summary>
        ''' <value>[String] コピー機能の有無</value>
        ''' <returns>[String] コピー機能の有無</returns>
        Public Property CopyInfo() As String
            Get
                Return myCopy
            End Get
            Set(ByVal value As String)
                myCopy = value
            End Set
        End Property

        Private myPrint As String = ""
        ''' <summary>プリント機能の有無</summary>
        ''' <value>[String] プリント機能の有無</value>
        ''' <returns>[String] プリント機能の有無</returns>
        Public Property Print() As String
            Get
                Return myPrint
            End Get
            Set(ByVal value As String)
                myPrint = value
            End Set
        End Property

        Private myScan As String = ""
        ''' <summary>スキャン機能の有無</summary>
        ''' <value>[String] スキャン機能の有無</value>
        ''' <returns>[String] スキャン機能の有無</returns>
        Public Property Scan() As String
            Get
                Return myScan
            End Get
            Set(ByVal value As String)
                myScan = value
            End Set
        End Property

        Private myFax As String = ""
        ''' <summary>ファックス機能の有無</summary>
        ''' <value>[String] ファックス機能の有無</value>
        ''' <returns>[String] ファックス機能の有無</returns>
        Public Property Fax() As String
            Get
                Return myFax
            End Get
            Set(ByVal value As String)
                myFax = value
            End Set
        End Property

        Private myFax2 As String = ""
        ''' <summary>ファックス機能Ⅱの有無</summary>
        ''' <value>[String] 2ファックス機能の有無</value>
        ''' <returns>[String] 2ファックス機能の有無</returns>
        Public Property Fax2() As String
            Get
                Return myFax2
            End Get
            Set(ByVal value As String)
                myFax2 = value
            End Set
        End Property

        ''' <summary>
        ''' Initialized from the Boolean False, which implicit conversion stores as the text
        ''' "False". IsSupportSipAdapter depends on this, since it passes the field to CBool without
        ''' an empty-string check.
        ''' </summary>
        Private mySipAdapter As String = False
        ''' <summary>SIPアダプタ機能の有無</summary>
        ''' <value>[String] SIPアダプタ機能の有無</value>
        ''' <returns>[String] SIPアダプタ機能の有無</returns>
        Public Property SipAdapter() As String
            Get
                Return mySipAdapter
            End Get
            Set(ByVal value As String)
                mySipAdapter = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "False" in the same way as mySipAdapter, which keeps IsSupportIfax from
        ''' handing CBool an empty string on a new instance.
        ''' </summary>
        Private myIfax As String = False
        ''' <summary>Ifax機能の有無</summary>
        ''' <value>[String] Ifax機能の有無</value>
        ''' <returns>[String] Ifax機能の有無</returns>
        Public Property Ifax() As String
            Get
                Return myIfax
            End Get
            Set(ByVal value As String)
                myIfax = value
            End Set
        End Property

        ''' <summary>
        ''' These are the only two values the IpAddressFax and UsbHostBoard Boolean setters write.
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"

        ''' <summary>
        ''' Starts as Off, so IsSupportIpAddressFax is False on a new instance.
        ''' </summary>
        Private myIpAddressFax As String = FUNC_STAUS_OFF
        ''' <summary>IPアドレスファクス機能の有無</summary>
        ''' <value>[String] IPアドレスファックス機能の有無</value>
        ''' <returns>[String] IPアドレスファックス機能の有無</returns>
        Public Property IpAddressFax() As String
            Get
                Return myIpAddressFax
            End Get
            Set(ByVal value As String)
                myIpAddressFax = value
            End Set
        End Property

        Private myUsbHostBoard As String = FUNC_STAUS_OFF
        ''' <summary>USBホストボードの有無</summary>
        ''' <value>[String] USBホストボードの有無</value>
        ''' <returns>[String] USBホストボードの有無</returns>
        Public Property UsbHostBoard() As String
            Get
                Return myUsbHostBoard
            End Get
            Set(ByVal value As String)
                myUsbHostBoard = value
            End Set
        End Property


        Public Sub New()

        End Sub

        ''' <summary>
        ''' All nine members are strings, so assigning them copies the full state; the Boolean views
        ''' need no copying because they read these same fields.
        ''' </summary>
        Public Function Copy() As CSupportFunction
            Dim instance As New CSupportFunction

            With instance
                .CopyInfo = Me.CopyInfo
                .Print = Me.Print
                .Scan = Me.Scan
                .Fax = Me.Fax
                .Fax2 = Me.Fax2
                .SipAdapter = Me.SipAdapter
                .Ifax = Me.Ifax
                .IpAddressFax = Me.IpAddressFax
                .UsbHostBoard = Me.UsbHostBoard
            End With

            Return instance

        End Function

        ''' <summary>
        ''' objInfo and every string field must be non-Nothing. Comparison is ordinal and
        ''' case-sensitive, so "True" written by a Boolean setter and "true" read from XML are not
        ''' equal, even though CBool reads both as True.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSupportFunction) As Boolean

            With objInfo
                If Not Me.CopyInfo.Equals(.CopyInfo) Then Return False
                If Not Me.Print.Equals(.Print) Then Return False
                If Not Me.Scan.Equals(.Scan) Then Return False
                If Not Me.Fax.Equals(.Fax) Then Return False
                If Not Me.Fax2.Equals(.Fax2) Then Return False
                If Not Me.SipAdapter.Equals(.SipAdapter) Then Return False
                If Not Me.Ifax.Equals(.Ifax) Then Return False
                If Not Me.IpAddressFax.Equals(.IpAddressFax) Then Return False
                If Not Me.UsbHostBoard.Equals(.UsbHostBoard) Then Return False
            End With

            Return True

        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so each flag is written once, in its
        ''' string form. CBool needs the stored text to be True, False or numeric. The default
        ''' empty string reads as False.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportCopy() As Boolean
            Get
                Return myCopy <> "" AndAlso CBool(myCopy)
            End Get
            Set(ByVal value As Boolean)
                ' Implicit conversion stores the Boolean as "True" or "False", which the getter's
                ' CBool reads back to the same value.
                myCopy = value
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportPrint() As Boolean
            Get
                Return myPrint <> "" AndAlso CBool(myPrint)
            End Get
            Set(ByVal value As Boolean)
                myPrint = value
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportScan() As Boolean
            Get
                Return myScan <> "" AndAlso CBool(myScan)
            End Get
            Set(ByVal value As Boolean)
                myScan = value
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportFax() As Boolean
            Get
                Return myFax <> "" AndAlso CBool(myFax)
            End Get
            Set(ByVal value As Boolean)
                myFax = value
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportFax2nd() As Boolean
            Get
                Return myFax2 <> "" AndAlso CBool(myFax2)
            End Get
            Set(ByVal value As Boolean)
                myFax2 = value
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportSipAdapter() As Boolean
            Get
                ' Unlike the four getters above, this one has no empty-string guard, so it depends
                ' on mySipAdapter holding text that CBool accepts, as the "False" default does.
                Return CBool(mySipAdapter)
            End Get
            Set(ByVal value As Boolean)
                mySipAdapter = value
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportIfax() As Boolean
            Get
                ' Relies on the "False" default of myIfax in the same way as IsSupportSipAdapter.
                Return CBool(myIfax)
            End Get
            Set(ByVal value As Boolean)
                myIfax = value
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportIpAddressFax() As Boolean
            Get
                ' Any text other than exactly "Off" reads as True, so an empty string and "On"
                ' both give True; only the setter below guarantees one of the two constants.
                If myIpAddressFax = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes the On/Off form rather than Boolean text, so XML written after this
                ' setter carries On or Off.
                If value Then
                    myIpAddressFax = FUNC_STAUS_ON
                Else
                    myIpAddressFax = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportUsbHostBoard() As Boolean
            Get
                ' Same rule as IsSupportIpAddressFax: anything but "Off", including an empty
                ' string, reads as True.
                If myUsbHostBoard = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myUsbHostBoard = FUNC_STAUS_ON
                Else
                    myUsbHostBoard = FUNC_STAUS_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
