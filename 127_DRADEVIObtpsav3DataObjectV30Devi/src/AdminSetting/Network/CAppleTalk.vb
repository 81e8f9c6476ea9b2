' Stores AppleTalk settings for XML serialization: an Enable flag kept as text, a printer name,
' and a nested Parameter.CZone. Copy and Equals work field by field and hand the zone to CZone's
' own Copy and Equals. IsEnable gives a Boolean view of the same Enable string and is kept out of
' the XML, so the value is written only once.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    'DataObjectV30.Device.AdminSetting.Network.CAppleTalk()
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
Public Class CAppleTalk
        '必須情報＊＊＊
        'Enable
        'PrinterName
        'Zone    Parameter.CZone
        Private myEnable As String = "False"
        Private myPrinterName As String = ""
        Private myZone As New Parameter.CZone()

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal Value As String)
                myPrinterName = Value
            End Set
        End Property
        Public Property Zone() As Parameter.CZone
            Get
                Return myZone
            End Get
            Set(ByVal Value As Parameter.CZone)
                myZone = Value
            End Set
        End Property
        Public Function Copy() As CAppleTalk
            Dim AppleT As New CAppleTalk()
            With AppleT
                .Enable = Enable
                .PrinterName = PrinterName
                .Zone = Zone.Copy()
            End With
            Return AppleT
        End Function
        Public Function Equals(ByVal objInfo As CAppleTalk) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not PrinterName.Equals(.PrinterName) Then Return False
                If Not Zone.Equals(.Zone) Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' The getter converts Enable with CType, which accepts "True" or "False" in any case and
        ''' numeric text such as "1". It throws InvalidCastException for "" or other text. Because
        ''' Enable starts as "False", a new object reads False. The setter stores CStr, so IsEnable
        ''' = True sets Enable to "True".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
