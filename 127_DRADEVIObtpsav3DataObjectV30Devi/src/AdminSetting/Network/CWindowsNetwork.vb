' Holds Windows networking settings: workgroup, host and comment text, nested scan, print and WINS
' setting objects, and an enable flag. The flag is reachable only through the Boolean IsEnable,
' which is excluded from XML serialization; the other six properties are public. Copy and Equals
' cover the six properties plus IsEnable, and they hand the nested objects to their own Copy and
' Equals.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
<Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
Public Class CWindowsNetwork
    ''' <summary>
    ''' Text fields start empty rather than Nothing, so Equals can call String.Equals on them for a
    ''' fresh instance.
    ''' </summary>
    Private myWorkGroup As String = ""
    Private myHost As String = ""
    Private myComment As String = ""
    ''' <summary>
    ''' Nested objects are created with the instance; replacing one through its setter swaps the
    ''' reference without copying.
    ''' </summary>
    Private myScanFunction As New CScanFunction
    Private myPrintFunction As New CPrintFunction
    Private myWins As New CWins
    ''' <summary>
    ''' Assigning the Boolean False to this String field stores the text "False", which CBool in
    ''' IsEnable reads back.
    ''' </summary>
    Private myEnable As String = False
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

    Public Property ScanFunction() As CScanFunction
        Get
            Return myScanFunction
        End Get
        Set(ByVal Value As CScanFunction)
            myScanFunction = Value
        End Set
    End Property

    Public Property PrintFunction() As CPrintFunction
        Get
            Return myPrintFunction
        End Get
        Set(ByVal Value As CPrintFunction)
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
#Region "Add_NTLM"
#Region "Copy(), Equals()"
    ''' <summary>
    ''' Copies the six public properties and IsEnable, with nested objects going through their
    ''' own Copy.
    ''' </summary>
    Public Function Copy() As CWindowsNetwork
        'Copy()
        Dim ret As New CWindowsNetwork
        With ret
            .WorkGroup = WorkGroup
            .Host = Host
            .Comment = Comment
            .ScanFunction = ScanFunction.Copy
            .PrintFunction = PrintFunction.Copy
            .Wins = Wins.Copy
            ' IsEnable carries the flag because no public String property exposes myEnable.
            .IsEnable = IsEnable
        End With
        Copy = ret
    End Function

    ''' <summary>
    ''' Compares the same six properties and IsEnable, with strings compared case-sensitively.
    ''' objInfo and each field must be non-Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
        'Equals()
        With objInfo
            If WorkGroup.Equals(.WorkGroup) = False Then
                Equals = False
            ElseIf Host.Equals(.Host) = False Then
                Equals = False
            ElseIf Comment.Equals(.Comment) = False Then
                Equals = False
            ElseIf ScanFunction.Equals(.ScanFunction) = False Then
                Equals = False
            ElseIf PrintFunction.Equals(.PrintFunction) = False Then
                Equals = False
            ElseIf Wins.Equals(.Wins) = False Then
                Equals = False
            ElseIf IsEnable.Equals(.IsEnable) = False Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function
#End Region
#End Region
#Region "Add_101118"
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Raises InvalidCastException if the field holds text CBool cannot convert, such as an
            ' empty string.
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            ' Stores "True" or "False".
            myEnable = Value
        End Set
    End Property
#End Region
End Class
End Namespace
