' Describes one wireless interface setting as nine text values plus a nested WEP object, shaped
' for XmlSerializer under the same XML namespace as CWep. Copy creates a new instance, assigns
' each text value and takes the WEP part from CWep.Copy, so the copy and the original hold
' separate WEP objects. Equals walks the same members in the same order, stops at the first
' difference and delegates the WEP part to CWep.Equals. A member added to the class must be added
' to both Copy and Equals, or copies and comparisons will pass over it.
Namespace AdminSetting.InterfaceSetting

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWireless

#Region "メンバ変数"
        ''' <summary>
        ''' Every text field starts as an empty string rather than Nothing. This matters because
        ''' Equals calls String.Equals on this instance's values and would throw on Nothing.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private mySsid As String = ""
        Private myChannel As String = ""
        Private myMode As String = ""
        Private myDataRate As String = ""
        Private myAuthenticationType As String = ""
        Private myMacAddress As String = ""
        Private myTimeOut As String = ""
        ''' <summary>
        ''' Created with the instance, so an object built by New already has a WEP part for Copy and
        ''' Equals to call into.
        ''' </summary>
        Private myWep As CWep = New CWep
#End Region

#Region "プロパティ"
        ''' --- 有効 ---
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' --- タイプ ---
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        ''' --- SSID ---
        Public Property Ssid() As String
            Get
                Return mySsid
            End Get
            Set(ByVal value As String)
                mySsid = value
            End Set
        End Property
        ''' --- チャンネル ---
        Public Property Channel() As String
            Get
                Return myChannel
            End Get
            Set(ByVal value As String)
                myChannel = value
            End Set
        End Property
        ''' --- モード ---
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal value As String)
                myMode = value
            End Set
        End Property
        ''' --- データレート ---
        Public Property DataRate() As String
            Get
                Return myDataRate
            End Get
            Set(ByVal value As String)
                myDataRate = value
            End Set
        End Property
        ''' --- 認証タイプ ---
        Public Property AuthenticationType() As String
            Get
                Return myAuthenticationType
            End Get
            Set(ByVal value As String)
                myAuthenticationType = value
            End Set
        End Property
        ''' --- MACアドレス ---
        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property
        ''' --- タイムアウト ---
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' --- WEP ---
        Public Property Wep() As CWep
            Get
                Return myWep
            End Get
            Set(ByVal value As CWep)
                myWep = value
            End Set
        End Property
#End Region

#Region "機能"

        ''' <summary>
        ''' CWireless クラスのインスタンスと同じ情報をもつ、別のCWirelessクラスのインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成された CWireless クラスのインスタンス</returns>
        Public Function Copy() As CWireless

            ' Strings are immutable in .NET, so handing the same string references to the copy
            ' cannot let one instance change the other. Only the WEP object needs its own copy.
            Dim objInstance As New CWireless
            With objInstance
                ' 情報を取得
                .Enable = Enable
                .Type = Type
                .Ssid = Ssid
                .Channel = Channel
                .Mode = Mode
                .DataRate = DataRate
                .AuthenticationType = AuthenticationType
                .MacAddress = MacAddress
                .TimeOut = TimeOut
                ' Wep must not be Nothing here. The result of its Copy becomes the new instance's
                ' WEP object.
                .Wep = Wep.Copy()
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 指定したCWirelessクラスの情報がこのインスタンスと同じかどうかをテストします。
        ''' </summary>
        ''' <param name="objInfo">このインスタンスと比較するCWirelessクラス</param>
        ''' <returns>オブジェクトが同じ情報であればTrue、異なれば False</returns>
        Public Function Equals(ByVal objInfo As CWireless) As Boolean

            ' objInfo must not be Nothing. Checks run in declaration order and return at the first
            ' mismatch. For example, two settings that differ only in Ssid return False at the
            ' third check, before Channel or Wep is looked at.
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Type.Equals(.Type) Then
                    Return False
                End If
                If Not Ssid.Equals(.Ssid) Then
                    Return False
                End If
                If Not Channel.Equals(.Channel) Then
                    Return False
                End If
                If Not Mode.Equals(.Mode) Then
                    Return False
                End If
                If Not DataRate.Equals(.DataRate) Then
                    Return False
                End If
                If Not AuthenticationType.Equals(.AuthenticationType) Then
                    Return False
                End If
                ' The MAC address is compared as exact text. The same address written as "AA:BB"
                ' and "aa:bb", or with different separators, therefore counts as different.
                If Not MacAddress.Equals(.MacAddress) Then
                    Return False
                End If
                If Not TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                ' The WEP check runs last. It is reached only when all nine text values match, and
                ' its result then decides the outcome.
                If Not Wep.Equals(.Wep) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
