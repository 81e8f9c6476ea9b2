' Holds the Windows networking settings of a device: workgroup, host and comment strings, nested
' scan, print and WINS sub-settings, and an On/Off DirectHosting flag. The flag is stored as the
' text "On" or "Off" for XML, and IsEnableDirectHosting presents it as a Boolean for a dialog
' without being serialized itself. IsEnable is a second Boolean, backed by a private string and
' excluded from XML, yet Copy and Equals still carry and compare it. Copy deep-copies the nested
' objects, and Equals stops at the first field that differs.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CWindowsNetwork
        ''' <summary>
        ''' These are the only texts IsEnableDirectHosting writes into DirectHosting. The
        ''' DirectHosting property itself accepts any text.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

        ''' <summary>WorkGroup</summary>
        Private myWorkGroup As String = ""
        ''' <summary>WorkGroup</summary>
        Public Property WorkGroup() As String
            Get
                Return myWorkGroup
            End Get
            Set(ByVal Value As String)
                myWorkGroup = Value
            End Set
        End Property

        ''' <summary>Host</summary>
        Private myHost As String = ""
        ''' <summary>Host</summary>
        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal Value As String)
                myHost = Value
            End Set
        End Property

        ''' <summary>Comment</summary>
        Private myComment As String = ""
        ''' <summary>Comment</summary>
        Public Property Comment() As String
            Get
                Return myComment
            End Get
            Set(ByVal Value As String)
                myComment = Value
            End Set
        End Property

        ''' <summary>ScanFunction</summary>
        Private myScanFunction As New CScanFunction
        ''' <summary>ScanFunction</summary>
        Public Property ScanFunction() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CScanFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CScanFunction)
                myScanFunction = Value
            End Set
        End Property

        ''' <summary>PrintFunction</summary>
        Private myPrintFunction As New CPrintFunction
        ''' <summary>PrintFunction</summary>
        Public Property PrintFunction() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CPrintFunction
            Get
                Return myPrintFunction
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CPrintFunction)
                myPrintFunction = Value
            End Set
        End Property

        ''' <summary>WINS</summary>
        Private myWins As New CWins
        ''' <summary>WINS</summary>
        Public Property Wins() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CWins
            Get
                Return myWins
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CWins)
                myWins = Value
            End Set
        End Property

        ''' <summary>DirectHosting</summary>
        Private myDirectHosting As String = FUNC_STATUS_OFF
        ''' <summary>DirectHosting</summary>
        Public Property DirectHosting() As String
            Get
                Return myDirectHosting
            End Get
            Set(ByVal Value As String)
                myDirectHosting = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            'Do Nothing
        End Sub

        ''' <summary>
        ''' クローンの作成
        ''' </summary>
        ''' <returns>コピーしたクラス</returns>
        Public Function Copy() As CWindowsNetwork
            ' Strings are assigned directly because .NET strings are immutable, and the three
            ' nested objects go through their own Copy, so the result shares no mutable state with
            ' this instance. IsEnable is copied even though it is not serialized, so a copy keeps
            ' the in-memory flag.
            Dim odData As New CWindowsNetwork
            With odData
                .WorkGroup = Me.WorkGroup
                .Host = Me.Host
                .Comment = Me.Comment
                .ScanFunction = Me.ScanFunction.Copy
                .PrintFunction = Me.PrintFunction.Copy
                .Wins = Me.Wins.Copy
                .DirectHosting = Me.DirectHosting
                .IsEnable = Me.IsEnable
            End With
            Return odData
        End Function

        ''' <summary>
        ''' 同値比較
        ''' </summary>
        ''' <param name="objInfo">取得データオブジェクト</param>
        ''' <returns>True=一致,False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
            ' objInfo must not be Nothing, and neither may any string property of this instance,
            ' because each line calls Equals on it. String.Equals is ordinal and case-sensitive,
            ' so "WG" and "wg" count as different.
            With objInfo
                If Not Me.WorkGroup.Equals(.WorkGroup) Then Return False
                If Not Me.Host.Equals(.Host) Then Return False
                If Not Me.Comment.Equals(.Comment) Then Return False
                If Not Me.ScanFunction.Equals(.ScanFunction) Then Return False
                If Not Me.PrintFunction.Equals(.PrintFunction) Then Return False
                If Not Me.Wins.Equals(.Wins) Then Return False
                If Not Me.DirectHosting.Equals(.DirectHosting) Then Return False
                ' IsEnable never reaches XML, so an instance read back through XmlSerializer has
                ' False here. It therefore compares unequal to an instance whose IsEnable was set
                ' to True.
                If Not Me.IsEnable.Equals(.IsEnable) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' DirectHostingダイアログ用
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                ' Only the exact text "Off" reads as False. Any other stored value, such as "On",
                ' "off" or text loaded from XML, reads as True.
                If Me.myDirectHosting = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes back only "On" or "Off", so after any set the getter returns exactly the
                ' value that was set.
                If Value Then
                    Me.myDirectHosting = FUNC_STATUS_ON
                Else
                    Me.myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
        End Property

#Region "削除予定"

        ''' <summary>Enable</summary>
        Private myEnable As String = CStr(False)
        ''' <summary>
        ''' myEnable is never serialized. It starts as
        ''' CStr(False), which is "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the setter writes myEnable, and it stores CStr of a Boolean ("True" or
                ' "False"), so this conversion cannot fail.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

#End Region

    End Class
End Namespace
