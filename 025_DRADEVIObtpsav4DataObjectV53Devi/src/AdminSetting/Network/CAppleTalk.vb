' Holds the AppleTalk client settings: an enable flag kept as a string, a printer name and a
' nested Parameter.CZone. The flag is also exposed as a Boolean through IsEnable. IsEnable is
' marked XmlIgnore, so only the string form goes to XML. Copy duplicates the zone through
' CZone.Copy, and Equals hands the zone to CZone.Equals after the two strings match.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

#Region "CAppleTalk (AppleTalk)"
    ''' <summary>
    ''' ネットワーク-Protocol(Client)-AppleTalk設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="AppleTalk")> _
    Public Class CAppleTalk

        ''' <summary>
        ''' The default "False" is text that converts to a Boolean, so IsEnable can be read on a new
        ''' instance without error.
        ''' </summary>
        Public Sub New()
            '初期表示時の画面のデフォルト仕様
            Me.myEnable = "False"       'YES/NO
            Me.myPrinterName = ""   'プリンタ名
            Me.myZone = New Parameter.CZone    'ゾーン
        End Sub

        Private myEnable As String   'AppleTalk利用可否(YES/NO)
        Private myPrinterName As String      'プリンタ名
        Private myZone As Parameter.CZone      'ゾーン

        ''' <summary>
        ''' AppleTalk利用可否(YES/NO)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' プリンタ名
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrinterName() As String
            Get
                Return Me.myPrinterName
            End Get
            Set(ByVal value As String)
                Me.myPrinterName = value
            End Set
        End Property
        ''' <summary>
        ''' ゾーン
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Zone() As Parameter.CZone
            Get
                Return Me.myZone
            End Get
            Set(ByVal value As Parameter.CZone)
                Me.myZone = value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAppleTalk
            Dim cloneInfo As New CAppleTalk
            With cloneInfo
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName
                ' The zone is copied, not shared, so changing the clone's zone leaves this
                ' instance's zone unchanged.
                .Zone = Me.Zone.Copy()
            End With
            Return cloneInfo
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAppleTalk) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison: "false" stored through Enable and "False"
                ' stored through IsEnable compare unequal, although both read back as False.
                If Not (Me.Enable.Equals(.Enable)) Then Return (False)
                If Not (Me.PrinterName.Equals(.PrinterName)) Then Return (False)
                If Not (Me.Zone.Equals(.Zone)) Then Return (False)
            End With
            Return True
        End Function

#Region "Extension"

        ''' <summary>
        ''' AppleTalk(True/False)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The stored string is converted implicitly to Boolean. Enable must hold text that
                ' converts, such as "True" or "False" in any letter case; an empty string or "YES"
                ' throws InvalidCastException.
                Return Me.myEnable
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean-to-String conversion stores "True" or "False", so after an
                ' assignment here Enable holds one of these two strings.
                Me.myEnable = value
            End Set
        End Property

#End Region

    End Class    '(p)"AppleTalk設定"
#End Region    '(p)"AppleTalk設定"
End Namespace
