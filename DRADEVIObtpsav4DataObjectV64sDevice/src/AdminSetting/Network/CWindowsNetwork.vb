' Holds workgroup, host and comment text for the device's Windows networking, plus the nested
' ScanFunction, PrintFunction, Wins and SmbServerSetting objects and two switches stored as text.
' DirectHosting uses "On"/"Off" strings with a Boolean view, as the WebDAV settings do. The enable
' flag is held in a private field as Boolean text ("True"/"False") and is reachable only through
' IsEnable, which is marked XmlIgnore. Copy rebuilds every field, including the enable flag.
' Equals compares the three strings, the four nested objects and DirectHosting in that order.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminSetting.Network")> _
Public Class CWindowsNetwork

#Region "定数の宣言"
        ''' <summary>
        ''' These are the canonical texts for DirectHosting; they are private to this class,
        ''' although they hold the same values CWebDavSetting uses.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"
#End Region

#Region "構造体"

        '------------------------------------------------------------------------------
        'Description:ワークグループ情報
        '------------------------------------------------------------------------------
        Private myWorkGroup As String = ""
        ''' <summary>
        ''' The string properties default to an empty string rather than Nothing, so Equals can call
        ''' .Equals on them for a freshly constructed instance.
        ''' </summary>
        Public Property WorkGroup() As String
            Get
                Return myWorkGroup
            End Get
            Set(ByVal value As String)
                myWorkGroup = value
            End Set
        End Property
        '------------------------------------------------------------------------------
        'Description:ホスト情報
        '------------------------------------------------------------------------------
        Private myHost As String = ""
        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal value As String)
                myHost = value
            End Set
        End Property
        '------------------------------------------------------------------------------
        'Description:コメント情報
        '------------------------------------------------------------------------------
        Private myComment As String = ""
        Public Property Comment() As String
            Get
                Return myComment
            End Get
            Set(ByVal value As String)
                myComment = value
            End Set
        End Property
        '------------------------------------------------------------------------------
    'Description:ScanFunction
        '------------------------------------------------------------------------------
        Private myScanFunction As New CScanFunction
        Public Property ScanFunction() As CScanFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal value As CScanFunction)
                myScanFunction = value
            End Set
        End Property
        '------------------------------------------------------------------------------
    'Description:PrintFunction
        '------------------------------------------------------------------------------
        Private myPrintFunction As New CPrintFunction
        Public Property PrintFunction() As CPrintFunction
            Get
                Return myPrintFunction
            End Get
            Set(ByVal value As CPrintFunction)
                myPrintFunction = value
            End Set
        End Property
        '------------------------------------------------------------------------------
    'Description:Wins
        '------------------------------------------------------------------------------
        Private myWins As New Parameter.CWins
        Public Property Wins() As CWins
            Get
                Return myWins
            End Get
            Set(ByVal value As CWins)
                myWins = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool converts the stored text: "True" and "False" parse directly, numeric text
                ' converts by value ("0" is False, "1" is True), and any other text, including an
                ' empty string, raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean writes "True" or "False", so this setter always stores text
                ' that the getter can read back.
                myEnable = CStr(value)
            End Set
        End Property
        '------------------------------------------------------------------------------
        'Description:対応環境.
        '------------------------------------------------------------------------------
        Private myEnable As String = CStr(False)
        '------------------------------------------------------------------------------
    'Description:SmbServerSetting
        '------------------------------------------------------------------------------
        Private mySmbServerSetting As New CSmbServerSetting
        Public Property SmbServerSetting() As CSmbServerSetting
            Get
                Return mySmbServerSetting
            End Get
            Set(ByVal value As CSmbServerSetting)
                mySmbServerSetting = value
            End Set
        End Property
#End Region


        '------------------------------------------------------------------------------
    'Description:GP3のDirect hosting
        '------------------------------------------------------------------------------
        Private myDirectHosting As String = FUNC_STATUS_OFF
        ''' <summary>
        ''' Starts as "Off", and the setter stores any text as given without checking it.
        ''' </summary>
        Public Property DirectHosting() As String
            Get
                Return myDirectHosting
            End Get
            Set(ByVal value As String)
                myDirectHosting = value
            End Set
        End Property

        ''' <summary>
        ''' DirectHostingをOnとして扱うかをbool型で扱う
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                ' Only the exact text "Off" is treated as disabled; "On" and any other value, such
                ' as "off" or "", read as True.
                If myDirectHosting = FUNC_STATUS_OFF Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes one of the two canonical strings.
                If value = True Then
                    myDirectHosting = FUNC_STATUS_ON
                Else
                    myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        '''<summary>コンストラクタ</summary>
        '''<remarks></remarks>
        Public Sub New()
        End Sub

        '''<summary>Windowsネットワーク設定 コピーメソッド</summary>
        '''<returns></returns>
        '''<remarks></remarks>
        Public Function Copy() As CWindowsNetwork
            ' The new instance starts with empty strings and fresh child objects, which the
            ' assignments below overwrite.
            Dim retObj As New CWindowsNetwork

            ' Strings are assigned directly, and child objects go through their own Copy.
            With retObj
                .WorkGroup = Me.WorkGroup
                .Host = Me.Host
                .Comment = Me.Comment
                .ScanFunction = Me.ScanFunction.Copy
                .PrintFunction = Me.PrintFunction.Copy
                .Wins = Me.Wins.Copy
                .SmbServerSetting = Me.SmbServerSetting.Copy
                .DirectHosting = Me.DirectHosting
                ' Going through IsEnable converts the flag to Boolean and back, so the copy holds
                ' "True" or "False". For example, a source holding "1" yields a copy holding
                ' "True", and text that CBool cannot convert makes Copy throw.
                .IsEnable = Me.IsEnable
            End With

            Return retObj
        End Function

        ''' <summary>Windowsネットワーク設定 比較メソッド</summary>
        ''' <param name="objInfo"></param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
            ' This is an overload typed to CWindowsNetwork, not an Object.Equals override, and a
            ' Nothing argument raises NullReferenceException. Strings compare ordinally and
            ' case-sensitively, and the nested objects use the Equals resolved for their own
            ' types.
            With objInfo
                If Not Me.WorkGroup.Equals(.WorkGroup) Then Return False
                If Not Me.Host.Equals(.Host) Then Return False
                If Not Me.Comment.Equals(.Comment) Then Return False
                If Not Me.ScanFunction.Equals(.ScanFunction) Then Return False
                If Not Me.PrintFunction.Equals(.PrintFunction) Then Return False
                If Not Me.Wins.Equals(.Wins) Then Return False
                If Not Me.SmbServerSetting.Equals(.SmbServerSetting) Then Return False
                If Not Me.DirectHosting.Equals(.DirectHosting) Then Return False
            End With

            ' Reached only after all eight listed comparisons match.
            Return True
        End Function

    End Class
End Namespace
