' Holds the device's interface settings as six separately typed parts from the InterfaceSetting
' namespace, one for each kind of connection. New fills every part with a fresh instance. Copy
' builds a new object and replaces each part with that part's own Copy, and Equals compares the
' parts in the same order and returns False at the first difference. The fields, New, Copy and
' Equals must all name the same six parts for these steps to agree.
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting
    ''' <summary>インターフェース設定を保持します。</summary>
    Public Class CInterfaceSetting
        ''' <summary>パラレルインターフェース設定Propetyを保持します。</summary>
        Private myParallel As InterfaceSetting.CParallel
        ''' <summary>パラレルインターフェース設定Propety</summary>
        ''' <value>パラレルインターフェース設定</value>
        ''' <returns>パラレルインターフェース設定</returns>
        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal value As InterfaceSetting.CParallel)
                ' The setter stores whatever it is given, including Nothing. A part set to Nothing
                ' makes Copy and Equals throw NullReferenceException when they reach it.
                myParallel = value
            End Set
        End Property

        ''' <summary>ＵＳＢインターフェース設定Propetyを保持します。</summary>
        Private myUSB As InterfaceSetting.CUSB
        ''' <summary>ＵＳＢインターフェース設定Propety</summary>
        ''' <value>ＵＳＢインターフェース設定</value>
        ''' <returns>ＵＳＢインターフェース設定</returns>
        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal value As InterfaceSetting.CUSB)
                myUSB = value
            End Set
        End Property

        ''' <summary>ＩＥＥＥ１３９４インターフェース設定Propetyを保持します。</summary>
        Private myIEEE1394 As InterfaceSetting.CIEEE1394
        ''' <summary>ＩＥＥＥ１３９４インターフェース設定Propety</summary>
        ''' <value>ＩＥＥＥ１３９４インターフェース設定</value>
        ''' <returns>ＩＥＥＥ１３９４インターフェース設定</returns>
        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal value As InterfaceSetting.CIEEE1394)
                myIEEE1394 = value
            End Set
        End Property

        ''' <summary>Ethernetインターフェース設定Propetyを保持します。</summary>
        Private myEthernet As InterfaceSetting.CEthernet
        ''' <summary>Ethernetインターフェース設定Propety</summary>
        ''' <value>Ethernetインターフェース設定</value>
        ''' <returns>Ethernetインターフェース設定</returns>
        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal value As InterfaceSetting.CEthernet)
                myEthernet = value
            End Set
        End Property

        ''' <summary>Tokenインターフェース設定Propetyを保持します。</summary>
        Private myTokenRing As InterfaceSetting.CTokenRing
        ''' <summary>Tokenインターフェース設定Propety</summary>
        ''' <value>Tokenインターフェース設定</value>
        ''' <returns>Tokenインターフェース設定</returns>
        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal value As InterfaceSetting.CTokenRing)
                myTokenRing = value
            End Set
        End Property

        ''' <summary>Wirelessインターフェース設定Propetyを保持します。</summary>
        Private myWireless As InterfaceSetting.CWireless
        ''' <summary>Wirelessインターフェース設定Propety</summary>
        ''' <value>Wirelessインターフェース設定</value>
        ''' <returns>Wirelessインターフェース設定</returns>
        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal value As InterfaceSetting.CWireless)
                myWireless = value
            End Set
        End Property

        ''' <summary>コンストラクタ開始</summary>
        Public Sub New()
            ' Creating all six parts here means a new instance has no Nothing part. That includes
            ' the target object that Copy builds before overwriting its parts.
            myParallel = New InterfaceSetting.CParallel()
            myUSB = New InterfaceSetting.CUSB()
            myIEEE1394 = New InterfaceSetting.CIEEE1394()
            myEthernet = New InterfaceSetting.CEthernet()
            myTokenRing = New InterfaceSetting.CTokenRing()
            myWireless = New InterfaceSetting.CWireless()
        End Sub
        ''' <summary>インスタンスをコピーし、値渡しをします。</summary>
        ''' <returns>値渡しされたインターフェース設定</returns>
        Public Function Copy() As CInterfaceSetting
            ' 値渡しを行う変数の定義
            Dim objInfo As New CInterfaceSetting

            ' A leading dot writes to the new copy while Me reads from the source. The parts New
            ' just created for objInfo are replaced one by one with copies of this object's parts.
            With objInfo
                .Parallel = Me.Parallel.Copy()
                .USB = Me.USB.Copy()
                .IEEE1394 = Me.IEEE1394.Copy()
                .Ethernet = Me.Ethernet.Copy()
                .TokenRing = Me.TokenRing.Copy()
                .Wireless = Me.Wireless.Copy()
            End With

            ' objInfo is already a CInterfaceSetting, so the cast returns it unchanged.
            Return CType(objInfo, CInterfaceSetting)
        End Function
        ''' <summary>すべての内容が同一であるかどうかを判定します。</summary>
        ''' <param name="objInfo">比較される設定の情報</param>
        ''' <returns>判定結果</returns>
        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            ' objInfo must not be Nothing, since every branch reads its parts through this With
            ' block. Parts are compared in declaration order, so a difference in USB returns False
            ' after two comparisons and the other four parts are not checked.
            With objInfo
                If Not Me.Parallel.Equals(.Parallel) Then
                    Return False
                ElseIf Not Me.USB.Equals(.USB) Then
                    Return False
                ElseIf Not Me.IEEE1394.Equals(.IEEE1394) Then
                    Return False
                ElseIf Not Me.Ethernet.Equals(.Ethernet) Then
                    Return False
                ElseIf Not Me.TokenRing.Equals(.TokenRing) Then
                    Return False
                ElseIf Not Me.Wireless.Equals(.Wireless) Then
                    Return False
                End If
            End With

            ' Reached only when all six part comparisons reported no difference.
            Return True
        End Function

    End Class
End Namespace
