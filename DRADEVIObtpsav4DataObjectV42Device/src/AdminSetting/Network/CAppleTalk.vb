' AppleTalk settings kept as strings plus a CZone. Copy duplicates the strings and takes
' Zone.Copy, while Equals checks Enable and PrinterName ordinally and then defers to Zone.Equals.
' IsEnable reads and writes the same myEnable text as Enable, and only the string form is
' serialized.
Imports System.Xml.Serialization

'-----------------------------------------------------------------------
'   Apple Talk Setting
'-----------------------------------------------------------------------
Namespace AdminSetting.Network
<XmlType("AppleTalk")> _
Public Class CAppleTalk
    ''' <summary>
    ''' The "False" default keeps the IsEnable getter from throwing on a fresh instance.
    ''' </summary>
    Private myEnable As String = "False"
    Private myPrinterName As String = ""
    Private myZone As New Parameter.CZone

    Public Property Enable() As String
        Get
            Return (myEnable)
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Public Property PrinterName() As String
        Get
            Return (myPrinterName)
        End Get
        Set(ByVal Value As String)
            myPrinterName = Value
        End Set
    End Property

    Public Property Zone() As Parameter.CZone
        Get
            Return (myZone)
        End Get
        Set(ByVal Value As Parameter.CZone)
            myZone = Value
        End Set
    End Property

    ''' <summary>
    ''' Class Constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy constructor.
    ''' </summary>
    Public Function Copy() As CAppleTalk
        Dim objInfo As New CAppleTalk
        With objInfo
            .Enable = Enable
            .PrinterName = PrinterName
            .Zone = Zone.Copy
        End With
        Return (objInfo)
    End Function

    ''' <summary>
    ''' List equality comparer.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAppleTalk) As Boolean
        ' The argument must not be Nothing. Enable "True" and "true" count as different here, even
        ' though IsEnable reads both as True.
        With objInfo
            If Enable.Equals(.Enable) = False Then Return (False)
            If PrinterName.Equals(.PrinterName) = False Then Return (False)
            If Zone.Equals(.Zone) = False Then Return (False)
        End With
        Return (True)
    End Function

    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Text such as "TRUE" or "1" converts to True, and "0" converts to False. An empty
            ' string, or any other text that is neither Boolean nor numeric, throws
            ' InvalidCastException.
            Dim myBoolean As Boolean = CBool(myEnable)
            Return myBoolean
        End Get
        Set(ByVal Value As Boolean)
            myEnable = CStr(Value)
        End Set
    End Property
End Class
End Namespace
