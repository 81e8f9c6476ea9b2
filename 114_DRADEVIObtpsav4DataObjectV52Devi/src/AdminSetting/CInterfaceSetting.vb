' Holds the settings of six connection interfaces, and each field initializer gives its slot a
' default object. The properties only read or replace a slot, with no checks. Copy fills a new
' holder from each member's own Copy. Equals compares the same six members in the same order and
' returns False at the first difference, so the argument and every slot must be non-Nothing
' whenever either method runs.
Option Strict On
Option Explicit On
Option Compare Binary

Namespace AdminSetting
    ''' <summary>
    ''' インタフェース設定情報のプロパティクラス
    ''' </summary>
    Public Class CInterfaceSetting

        ''' <summary>パラレルの設定(特殊)</summary>
        Private myParallel As New InterfaceSetting.CParallel
        ''' <summary>USBの設定(特殊)</summary>
        Private myUSB As New InterfaceSetting.CUSB
        ''' <summary>IEEE1394の設定</summary>
        Private myIEEE1394 As New InterfaceSetting.CIEEE1394
        ''' <summary>Ethernetの設定(特殊)</summary>
        Private myEthernet As New InterfaceSetting.CEthernet
        ''' <summary>TokenRingの設定(特殊)</summary>
        Private myTokenRing As New InterfaceSetting.CTokenRing
        ''' <summary>Wirelessの設定(特殊)</summary>
        Private myWireless As New InterfaceSetting.CWireless

        ''' <summary>パラレルの設定(特殊)を取得または設定する</summary>
        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                Return Me.myParallel
            End Get
            Set(ByVal value As InterfaceSetting.CParallel)
                ' Any value is stored as given, including Nothing, which would make Copy and
                ' Equals throw at their first step.
                Me.myParallel = value
            End Set
        End Property
        ''' <summary>USBの設定(特殊)を取得または設定する</summary>
        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return Me.myUSB
            End Get
            Set(ByVal value As InterfaceSetting.CUSB)
                Me.myUSB = value
            End Set
        End Property
        ''' <summary>IEEE1394の設定を取得または設定する</summary>
        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return Me.myIEEE1394
            End Get
            Set(ByVal value As InterfaceSetting.CIEEE1394)
                Me.myIEEE1394 = value
            End Set
        End Property
        ''' <summary>Ethernetの設定(特殊)を取得または設定する</summary>
        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return Me.myEthernet
            End Get
            Set(ByVal value As InterfaceSetting.CEthernet)
                Me.myEthernet = value
            End Set
        End Property
        ''' <summary>TokenRingの設定(特殊)を取得または設定する</summary>
        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return Me.myTokenRing
            End Get
            Set(ByVal value As InterfaceSetting.CTokenRing)
                Me.myTokenRing = value
            End Set
        End Property
        ''' <summary>Wirelessの設定(特殊)を取得または設定する</summary>
        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return Me.myWireless
            End Get
            Set(ByVal value As InterfaceSetting.CWireless)
                Me.myWireless = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製メソッド
        ''' </summary>
        ''' <returns>複製内容</returns>
        Public Function Copy() As CInterfaceSetting
            ' Construction fills every slot with a default object first; each assignment below
            ' then replaces one of them.
            Dim newObj As New CInterfaceSetting

            With newObj
                ' Each slot takes its member's own Copy result, so how deep the duplicate goes
                ' depends on each interface type.
                .Parallel = Me.Parallel.Copy
                .USB = Me.USB.Copy
                .IEEE1394 = Me.IEEE1394.Copy
                .Ethernet = Me.Ethernet.Copy
                .TokenRing = Me.TokenRing.Copy
                .Wireless = Me.Wireless.Copy
            End With

            Return newObj
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>比較結果[True:一致、False:不一致]</returns>
        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            ' objInfo must not be Nothing, since its Parallel slot is read immediately.
            Dim Info As CInterfaceSetting = objInfo

            ' The first differing interface returns False at once; for example, a USB mismatch
            ' skips the remaining four comparisons.
            If Me.Parallel.Equals(Info.Parallel) = False Then
                Return False
            ElseIf Me.USB.Equals(Info.USB) = False Then
                Return False
            ElseIf Me.IEEE1394.Equals(Info.IEEE1394) = False Then
                Return False
            ElseIf Me.Ethernet.Equals(Info.Ethernet) = False Then
                Return False
            ElseIf Me.TokenRing.Equals(Info.TokenRing) = False Then
                Return False
            ElseIf Me.Wireless.Equals(Info.Wireless) = False Then
                Return False
            End If

            ' Clearing the local reference does not affect the object passed in.
            Info = Nothing
            ' Reached only when all six interface comparisons have matched.
            Return True

        End Function

    End Class

End Namespace
