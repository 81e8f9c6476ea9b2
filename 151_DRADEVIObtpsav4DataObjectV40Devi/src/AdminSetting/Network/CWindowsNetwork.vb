' Holds Windows network settings for XML serialization as a WindowsNetwork node: workgroup, host,
' comment, scan and print function objects, WINS, direct hosting and an enable flag. Text fields
' start empty and child objects are created in the constructor, so Copy and Equals can dereference
' them. Two flags are kept as strings behind Boolean views. Direct hosting uses the "On" and "Off"
' literals, while the enable flag holds Boolean text ("True" or "False") and is reached only
' through IsEnable. Copy and Equals cover every field, including the private enable string.
Option Explicit On
Option Strict On

Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>WindowsNetworkの情報を格納する</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="WindowsNetwork")> _
    Public Class CWindowsNetwork

#Region "Member"

        'ON、OFFステータス保存
        Private Const FUNC_STATUS_ON As String = "On"
        ''' <summary>
        ''' These literals belong to the direct-hosting flag only; the enable flag stores Boolean
        ''' text instead.
        ''' </summary>
        Private Const FUNC_STATUS_OFF As String = "Off"

        ''' <summary>ワークグループ</summary>
        Private myWorkGroup As String
        ''' <summary>ホスト名</summary>
        Private myHost As String
        ''' <summary>コメント</summary>
        Private myComment As String
        ''' <summary>ScanFunction</summary>
        Private myScanFunction As Parameter.CScanFunction
        ''' <summary>PrintFunction</summary>
        Private myPrintFunction As Parameter.CPrintFunction
        ''' <summary>WINS</summary>
        Private myWins As Parameter.CWins
        ''' <summary>Enable</summary>
        Private myEnable As String
        ''' <summary>Directホスティング</summary>
        Private myDirectHosting As String
#End Region

#Region "Property"
        ''' <summary>ワークグループ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WorkGroup() As String
            Get
                Return myWorkGroup
            End Get
            Set(ByVal value As String)
                myWorkGroup = value
            End Set
        End Property

        ''' <summary>ホスト名</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal value As String)
                myHost = value
            End Set
        End Property

        ''' <summary>コメント</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Comment() As String
            Get
                Return myComment
            End Get
            Set(ByVal value As String)
                myComment = value
            End Set
        End Property

        ''' <summary>ScanFunction</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanFunction() As Parameter.CScanFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal value As Parameter.CScanFunction)
                myScanFunction = value
            End Set
        End Property

        ''' <summary>PrintFunction</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintFunction() As Parameter.CPrintFunction
            Get
                Return myPrintFunction
            End Get
            Set(ByVal value As Parameter.CPrintFunction)
                myPrintFunction = value
            End Set
        End Property

        ''' <summary>WINS</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Wins() As Parameter.CWins
            Get
                Return myWins
            End Get
            Set(ByVal value As Parameter.CWins)
                myWins = value
            End Set
        End Property

        ''' <summary>Directホスティング</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DirectHosting() As String
            Get
                Return myDirectHosting
            End Get
            Set(ByVal value As String)
                myDirectHosting = value
            End Set
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings rather than Nothing, so the String.Equals calls in Equals do not fail
            ' on a freshly built instance.
            Me.myWorkGroup = ""
            Me.myHost = ""
            Me.myComment = ""
            Me.myScanFunction = New Parameter.CScanFunction
            Me.myPrintFunction = New Parameter.CPrintFunction
            Me.myWins = New Parameter.CWins
            ' CStr(False) stores "False", which IsEnable later turns back into a Boolean with
            ' CBool.
            Me.myEnable = CStr(False)
            Me.myDirectHosting = FUNC_STATUS_OFF
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWindowsNetwork
            ' Strings are assigned directly, and each child object is replaced by its own Copy so
            ' the two instances do not share children.
            Dim objNew As New CWindowsNetwork

            With objNew
                .WorkGroup = Me.WorkGroup
                .Host = Me.Host
                .Comment = Me.Comment
                .ScanFunction = Me.ScanFunction.Copy()
                .PrintFunction = Me.PrintFunction.Copy()
                .Wins = Me.Wins.Copy()
                .DirectHosting = Me.DirectHosting
                ' The enable flag has no public string property, so it is copied through IsEnable.
                ' The round trip normalises the text, so a stored "true" comes back as "True".
                ' Text that CBool cannot parse makes this line raise InvalidCastException.
                .IsEnable = Me.IsEnable
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
            ' Fields are compared in declaration order and the method stops at the first mismatch,
            ' using ordinal String.Equals or the child objects' Equals. The private myEnable of
            ' objInfo is readable here because access is checked per class, not per instance.
            ' objInfo must not be Nothing.
            With objInfo
                If (Not (Me.WorkGroup.Equals(.WorkGroup))) Then
                    Return False
                End If
                If (Not (Me.Host.Equals(.Host))) Then
                    Return False
                End If
                If (Not (Me.Comment.Equals(.Comment))) Then
                    Return False
                End If
                If (Not (Me.ScanFunction.Equals(.ScanFunction))) Then
                    Return False
                End If
                If (Not (Me.PrintFunction.Equals(.PrintFunction))) Then
                    Return False
                End If
                If (Not (Me.Wins.Equals(.Wins))) Then
                    Return False
                End If
                If (Not (Me.DirectHosting.Equals(.DirectHosting))) Then
                    Return False
                End If
                ' Compares the raw text, so "True" and "true" differ here even though IsEnable
                ' reads both as True.
                If (Not (Me.myEnable.Equals(.myEnable))) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>Directホスティング</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                ' Only a value equal to "Off" reads as False; any other text counts as enabled.
                If (Me.myDirectHosting = FUNC_STATUS_OFF) Then
                    Return False
                End If
                Return True
            End Get

            Set(ByVal value As Boolean)
                ' Setting always writes back one of the two literals, so the serialized
                ' DirectHosting element is "On" or "Off".
                If (value) Then
                    Me.myDirectHosting = FUNC_STATUS_ON
                    Return
                End If
                Me.myDirectHosting = FUNC_STATUS_OFF
            End Set
        End Property

        ''' <summary>Enable</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses Boolean text ("True" gives True, "False" gives False) and numeric
                ' text ("0" gives False); an empty or other string raises InvalidCastException.
                ' The private field has no public string property and this accessor is XmlIgnore,
                ' so XmlSerializer does not write the flag, though Copy keeps it and Equals
                ' compares it.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = CStr(value)
            End Set
        End Property
#End Region
    End Class

End Namespace
