' Holds workgroup, host and comment text, three nested objects (CScanFunction, CPrintFunction and
' CWins), and an enable flag that is reachable only through a Boolean view. The constructor
' creates the nested objects, which Copy and Equals call without checking. Copy passes each nested
' object through its own Copy and moves the flag through IsEnable. Equals compares the flag as a
' Boolean and the other fields in declaration order.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CWindowsNetwork
#Region "Member"
    Private myWorkGroup As String = ""
    Private myHost As String = ""
    Private myComment As String = ""
    ''' <summary>
    ''' Created in the constructor. The setters accept Nothing, but Copy and Equals call methods on
    ''' these objects, so they have to stay non-Nothing.
    ''' </summary>
    Private myScanFunction As Parameter.CScanFunction
    Private myPrintFunction As Parameter.CPrintFunction
    Private myWins As CWins
    ''' <summary>
    ''' No public string property exposes this field and IsEnable is XmlIgnore, so it is not written
    ''' to XML. Copy and Equals carry it through IsEnable.
    ''' </summary>
    Private myEnable As String = CStr(False)
#End Region
#Region "Property"
    Public Property WorkGroup() As String
        Get
            Return myWorkGroup
        End Get
        Set(ByVal Value As String)
            myWorkGroup = Value
        End Set
    End Property
    Public Property Host() As String
        Get
            Return myHost
        End Get
        Set(ByVal Value As String)
            myHost = Value
        End Set
    End Property
    Public Property Comment() As String
        Get
            Return myComment
        End Get
        Set(ByVal Value As String)
            myComment = Value
        End Set
    End Property
    Public Property ScanFunction() As Parameter.CScanFunction
        Get
            Return myScanFunction
        End Get
        Set(ByVal Value As Parameter.CScanFunction)
            myScanFunction = Value
        End Set
    End Property
    Public Property PrintFunction() As Parameter.CPrintFunction
        Get
            Return myPrintFunction
        End Get
        Set(ByVal Value As Parameter.CPrintFunction)
            myPrintFunction = Value
        End Set
    End Property
    Public Property Wins() As CWins
        Get
            Return myWins
        End Get
        Set(ByVal Value As CWins)
            myWins = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The XmlSerializer uses this parameterless constructor, so deserialized instances also start
    ''' with all three nested objects.
    ''' </summary>
    Public Sub New()
        myScanFunction = New Parameter.CScanFunction
        myPrintFunction = New Parameter.CPrintFunction
        myWins = New Parameter.CWins
    End Sub

    Public Function Copy() As CWindowsNetwork
        Dim Obj As New CWindowsNetwork

        'プロパティコピー
        With Obj
            .WorkGroup = WorkGroup
            .Host = Host
            .Comment = Comment
            .ScanFunction = ScanFunction.Copy
            .PrintFunction = PrintFunction.Copy
            .Wins = Wins.Copy
            ' The flag is set after the other fields. No other member reads it, so this order has
            ' no effect on the result.
            .IsEnable = IsEnable
        End With

        Return Obj
    End Function
    ''' <summary>
    ''' The strings compare ordinally and case-sensitively, and the nested objects compare through
    ''' their own Equals methods. objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
        With objInfo
            If WorkGroup.Equals(.WorkGroup) = False Then Return False
            If Host.Equals(.Host) = False Then Return False
            If Comment.Equals(.Comment) = False Then Return False
            If ScanFunction.Equals(.ScanFunction) = False Then Return False
            If PrintFunction.Equals(.PrintFunction) = False Then Return False
            If Wins.Equals(.Wins) = False Then Return False
            ' Compared as Booleans, not as text. myEnable only ever receives CStr output, so the
            ' two forms agree anyway.
            If IsEnable.Equals(.IsEnable) = False Then Return False

            Return True
        End With
    End Function

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
     Public Property IsEnable() As Boolean
        Get
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = CStr(Value)
        End Set
    End Property

End Class
End Namespace
