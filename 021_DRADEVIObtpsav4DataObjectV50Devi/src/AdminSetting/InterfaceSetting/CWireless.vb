' Keeps the string settings for one wireless interface entry together with an owned CWep, and is
' marked for XML serialization. Copy and Equals walk the same nesting: CWireless hands the nested
' value to CWep, CWep hands its key list to CKeyList, and CKeyList works per element through CKey.
' The result is a full deep copy and a full value comparison, so an edit to any key on a copy
' leaves the source unchanged and makes Equals return False.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    '/// <summary>
    '/// <para>Wireless クラス定義</para>
    '/// <para>テーブルオブジェクト</para>
    '/// <para>作成日 2006/07/20</para>
    '/// </summary>
    <XmlType(Namespace:="DataObjectV50.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWireless

#Region "Constructors"

        '/// <summary>
        '/// コンストラクタ
        '/// </summary>
        Public Sub New()
            ' All nine strings start empty rather than Nothing, so Equals can run on a new
            ' instance.
            myEnable = ""
            myType = ""
            mySsid = ""
            myChannel = ""
            myMode = ""
            myDataRate = ""
            myAuthenticationType = ""
            myMacAddress = ""
            myTimeOut = ""
            ' A new CWep brings empty Enable and UseKey and an empty key list, so a fresh
            ' CWireless is complete enough for Copy and Equals to reach every level.
            myWep = New CWep
        End Sub

#End Region


#Region "properties"

        '/// <summary>
        '/// プロパティー(Enable)
        '/// </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Private myEnable As String

        '/// <summary>
        '/// プロパティー(Type)
        '/// </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Private myType As String

        '/// <summary>
        '/// プロパティー(Ssid)
        '/// </summary>
        Public Property Ssid() As String
            Get
                Return mySsid
            End Get
            Set(ByVal Value As String)
                mySsid = Value
            End Set
        End Property
        ''' <summary>
        ''' Compared as exact, case-sensitive text, so "Net" and "net" count as different values.
        ''' </summary>
        Private mySsid As String

        '/// <summary>
        '/// プロパティー(Channel)
        '/// </summary>
        Public Property Channel() As String
            Get
                Return myChannel
            End Get
            Set(ByVal Value As String)
                myChannel = Value
            End Set
        End Property
        ''' <summary>
        ''' Kept as text with no range check; "6" and "06" differ under Equals.
        ''' </summary>
        Private myChannel As String

        '/// <summary>
        '/// プロパティー(Mode)
        '/// </summary>
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                myMode = Value
            End Set
        End Property
        Private myMode As String

        '/// <summary>
        '/// プロパティー(DataRate)
        '/// </summary>
        Public Property DataRate() As String
            Get
                Return myDataRate
            End Get
            Set(ByVal Value As String)
                myDataRate = Value
            End Set
        End Property
        ''' <summary>
        ''' Also unparsed text, compared character for character.
        ''' </summary>
        Private myDataRate As String

        '/// <summary>
        '/// プロパティー(AuthenticationType)
        '/// </summary>
        Public Property AuthenticationType() As String
            Get
                Return myAuthenticationType
            End Get
            Set(ByVal Value As String)
                myAuthenticationType = Value
            End Set
        End Property
        Private myAuthenticationType As String

        '/// <summary>
        '/// プロパティー(MacAddress)
        '/// </summary>
        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property
        Private myMacAddress As String

        '/// <summary>
        '/// プロパティー(TimeOut)
        '/// </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        Private myTimeOut As String

        '/// <summary>
        '/// プロパティー(Wep)
        '/// </summary>
        Public Property Wep() As CWep
            Get
                Return myWep
            End Get
            Set(ByVal Value As CWep)
                myWep = Value
            End Set
        End Property
        ''' <summary>
        ''' This instance owns its CWep; Copy never shares it with the copy.
        ''' </summary>
        Private myWep As CWep

#End Region


#Region "public function"


        ''' <summary>
        ''' Copies the nine strings by reference, which is enough because strings are immutable, and
        ''' deep-copies Wep.
        ''' </summary>
        Public Overloads Function Copy() As CWireless
            Dim myCopyInstance As CWireless

            myCopyInstance = New CWireless()
            With myCopyInstance
                ' テーブルから取得した順に設定してください
                .Enable = Enable
                .Type = Type
                .Ssid = Ssid
                .Channel = Channel
                .Mode = Mode
                .DataRate = DataRate
                .AuthenticationType = AuthenticationType
                .MacAddress = MacAddress
                .TimeOut = TimeOut
                ' Assigning Wep directly would let the copy and the source share one CWep and its
                ' keys, so a key edit on the copy would show up in the source.
                .Wep = Wep.Copy
            End With
            Return myCopyInstance
        End Function


        ''' <summary>
        ''' Compares the nine strings in Copy's order and then Wep. For example, two settings that
        ''' match everywhere except the second key's StringInfo pass all string checks, reach the
        ''' last check, and return False through CWep, CKeyList and CKey. objInfo and this side's
        ''' fields must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWireless) As Boolean

            With objInfo
                ' テーブルから取得した順に設定してください
                If Enable.Equals(.Enable) = False Then Return False
                If Type.Equals(.Type) = False Then Return False
                If Ssid.Equals(.Ssid) = False Then Return False
                If Channel.Equals(.Channel) = False Then Return False
                If Mode.Equals(.Mode) = False Then Return False
                If DataRate.Equals(.DataRate) = False Then Return False
                If AuthenticationType.Equals(.AuthenticationType) = False Then Return False
                If MacAddress.Equals(.MacAddress) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False
                ' Wep is compared last, so the cheaper string checks can return False before the
                ' key list is walked.
                If Wep.Equals(.Wep) = False Then Return False

                Return True
            End With
        End Function

#End Region

    End Class
End Namespace
