' Holds Windows network settings: workgroup, host and comment strings, four parameter objects and
' two flags, serialized by XmlSerializer under the type name WindowsNetwork. Both flags are stored
' as strings. DirectHosting holds "On" or "Off", and the enabled flag holds Boolean text made by
' CStr. The XmlIgnore'd properties at the end translate these strings to Boolean and back. Copy
' and Equals cover the same nine values in the same order, and hand the four parameter objects to
' their own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <Xml.Serialization.XmlType(TypeName:="WindowsNetwork")> _
    Public Class CWindowsNetwork

#Region "定数定義"
        ''' <summary>
        ''' These are the stored values of DirectHosting. IsEnableDirectHosting treats only "Off" as
        ''' disabled.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"
#End Region

#Region "変数定義"
        Private myWorkGroup As String = ""
        Private myHost As String = ""
        Private myComment As String = ""
        Private myScanFunction As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CScanFunction
        Private myPrintFunction As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CPrintFunction
        Private myWins As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CWins
        ''' <summary>
        ''' Holds Boolean text, and CStr(False) gives "False". The field is written only here and in
        ''' the IsEnable setter, which also goes through CStr, so it holds "True" or "False".
        ''' </summary>
        Private myEnable As String = CStr(False)
        Private mySmbServerSetting As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CSmbServerSetting
        ''' <summary>
        ''' Defaults to "Off", so a new instance reads IsEnableDirectHosting as False.
        ''' </summary>
        Private myDirectHosting As String = FUNC_STATUS_OFF
#End Region

#Region "プロパティ"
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

        Public Property ScanFunction() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CScanFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CScanFunction)
                myScanFunction = Value
            End Set
        End Property

        Public Property PrintFunction() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CPrintFunction
            Get
                Return myPrintFunction
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CPrintFunction)
                myPrintFunction = Value
            End Set
        End Property

        Public Property Wins() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CWins
            Get
                Return myWins
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CWins)
                myWins = Value
            End Set
        End Property

        Public Property SmbServerSetting() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CSmbServerSetting
            Get
                Return mySmbServerSetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CSmbServerSetting)
                mySmbServerSetting = Value
            End Set
        End Property

        Public Property DirectHosting() As String
            Get
                Return myDirectHosting
            End Get
            Set(ByVal Value As String)
                myDirectHosting = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"

        Public Sub New()
        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' Strings are assigned directly, which is enough because .NET strings are immutable. The
        ''' four parameter objects go through their own Copy. IsEnable is copied through its Boolean
        ''' property, so CStr re-creates the enabled text in the new instance.
        ''' </summary>
        Public Function Copy() As CWindowsNetwork
            Dim wkObj As New CWindowsNetwork
            With wkObj

                .WorkGroup = WorkGroup
                .Host = Host
                .Comment = Comment
                .ScanFunction = ScanFunction.Copy
                .PrintFunction = PrintFunction.Copy
                .Wins = Wins.Copy
                .SmbServerSetting = SmbServerSetting.Copy
                .DirectHosting = DirectHosting
                .IsEnable = IsEnable

            End With
            Return wkObj
        End Function

        ''' <summary>
        ''' Compares the nine values in the order Copy sets them and returns False at the first
        ''' difference. The string checks use String.Equals, which is ordinal and case-sensitive. A
        ''' Nothing WorkGroup, Host, Comment or DirectHosting on this side throws
        ''' NullReferenceException, and so does a Nothing argument.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean

            With objInfo

                If Not WorkGroup.Equals(.WorkGroup) Then
                    Return False
                End If

                If Not Host.Equals(.Host) Then
                    Return False
                End If

                If Not Comment.Equals(.Comment) Then
                    Return False
                End If

                If Not ScanFunction.Equals(.ScanFunction) Then
                    Return False
                End If

                If Not PrintFunction.Equals(.PrintFunction) Then
                    Return False
                End If

                If Not Wins.Equals(.Wins) Then
                    Return False
                End If

                If Not SmbServerSetting.Equals(.SmbServerSetting) Then
                    Return False
                End If

                If Not DirectHosting.Equals(.DirectHosting) Then
                    Return False
                End If

                ' IsEnable goes through CBool, so this compares the Boolean meaning of the flag,
                ' not its stored text.
                If Not IsEnable.Equals(.IsEnable) Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region

#Region "追加プロパティ"
        ''' <summary>
        ''' Maps the DirectHosting text to Boolean and back. XmlIgnore keeps this property out of
        ''' the XML, where DirectHosting already carries the same state.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                ' Any text other than "Off" reads as True; for example, an empty DirectHosting
                ' gives True.
                If myDirectHosting = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always writes one of the two constants, so DirectHosting set through
                ' here is "On" or "Off".
                If Value = True Then
                    myDirectHosting = FUNC_STATUS_ON
                Else
                    myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of myEnable, kept out of the XML by XmlIgnore.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the text that CStr wrote, so "True" gives True and "False" gives
                ' False.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

#End Region

    End Class
End Namespace
