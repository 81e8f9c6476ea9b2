' Holds the wireless interface settings as nine XmlSerializer-mapped strings plus a nested CWep,
' in the InterfaceSetting namespace. Copy and Equals walk every field in the same order. Both
' recurse into the CWep instance, which in turn recurses into its CKeyList, so one call on this
' class copies or compares the whole wireless subtree. Option Strict applies to this file only and
' forbids implicit narrowing and late binding here.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.InterfaceSetting")> Public Class CWireless

        Private myEnable As String
        Private myType As String
        Private mySsid As String
        Private myChannel As String
        Private myMode As String
        Private myDataRate As String
        Private myAuthenticationType As String
        Private myMacAddress As String
        Private myTimeOut As String
        ''' <summary>
        ''' Created in the constructor, so Copy and Equals can call into it directly. The Wep setter
        ''' accepts Nothing, and after that both methods throw when they reach this field.
        ''' </summary>
        Private myWep As CWep

        '[R/W]Enable
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        '[R/W]Type
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property
        '[R/W]Ssid
        Public Property Ssid() As String
            Get
                Return Me.mySsid
            End Get
            Set(ByVal value As String)
                Me.mySsid = value
            End Set
        End Property
        '[R/W]Channel
        Public Property Channel() As String
            Get
                Return Me.myChannel
            End Get
            Set(ByVal value As String)
                Me.myChannel = value
            End Set
        End Property
        '[R/W]Mode
        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal value As String)
                Me.myMode = value
            End Set
        End Property
        '[R/W]DataRate
        Public Property DataRate() As String
            Get
                Return Me.myDataRate
            End Get
            Set(ByVal value As String)
                Me.myDataRate = value
            End Set
        End Property
        '[R/W]AuthenticationType
        Public Property AuthenticationType() As String
            Get
                Return Me.myAuthenticationType
            End Get
            Set(ByVal value As String)
                Me.myAuthenticationType = value
            End Set
        End Property
        '[R/W]MacAddress
        Public Property MacAddress() As String
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal value As String)
                Me.myMacAddress = value
            End Set
        End Property
        '[R/W]TimeOut
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property
        '[R/W]Wep
        Public Property Wep() As CWep
            Get
                Return Me.myWep
            End Get
            Set(ByVal value As CWep)
                Me.myWep = value
            End Set
        End Property

        ''' <summary>
        ''' Every string starts as an empty string rather than Nothing, because Equals calls .Equals
        ''' on this instance's own values and would throw on Nothing.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myType = ""
            mySsid = ""
            myChannel = ""
            myMode = ""
            myDataRate = ""
            myAuthenticationType = ""
            myMacAddress = ""
            myTimeOut = ""
            myWep = New CWep()

        End Sub

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWireless

            Dim objNewInstance As New CWireless
            With objNewInstance
                ' The unqualified names read this instance's properties, not the new object's,
                ' because inside With only names that start with a dot bind to the new object. The
                ' strings are immutable, so sharing them between the two instances is harmless.
                .Enable = Enable
                .Type = Type
                .Ssid = Ssid
                .Channel = Channel
                .Mode = Mode
                .DataRate = DataRate
                .AuthenticationType = AuthenticationType
                .MacAddress = MacAddress
                .TimeOut = TimeOut
                ' CWep.Copy builds a new CWep, so later edits to the copy's WEP settings do not
                ' reach this instance.
                .Wep = Wep.Copy()
            End With
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWireless) As Boolean

            ' The checks run in field order and return False at the first ordinal, case-sensitive
            ' mismatch. For example, two instances that differ only in Ssid, "Lab" against "lab",
            ' compare unequal. objInfo must not be Nothing.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Ssid.Equals(.Ssid) Then Return False
                If Not Me.Channel.Equals(.Channel) Then Return False
                If Not Me.Mode.Equals(.Mode) Then Return False
                If Not Me.DataRate.Equals(.DataRate) Then Return False
                If Not Me.AuthenticationType.Equals(.AuthenticationType) Then Return False
                If Not Me.MacAddress.Equals(.MacAddress) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                ' Delegates to CWep.Equals, which also compares the key lists, so a difference
                ' anywhere in the WEP subtree makes the wireless settings unequal.
                If Not Me.Wep.Equals(.Wep) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
