' Holds NetWare network settings as an XML-serializable object: enable flags, frame type and print
' mode as strings, plus a PServer list and an NPrinter list. The flag fields keep "True"/"False"
' text, which the XmlIgnore-marked Is* properties read and write as Boolean. Copy rebuilds an
' instance from the string settings and the lists' own Copy results. Equals compares the same
' seven settings in the same order and returns False at the first mismatch.
Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    ' DataObjectV34.Device.AdminSetting.Network.CNetWare
    ' 説明 : NetWare
    '       
    ' 備考 : 
    '       
    ' 履歴 : 2009.10.02
    '       
    <XmlType(TypeName:="NetWare")> _
    Public Class CNetWare

#Region "<< Define >>"
        Private myEnable As String = Boolean.FalseString
        ''' <summary>
        ''' This is the default frame type. FrameType accepts any string, and the FrameType_
        ''' constants give five values.
        ''' </summary>
        Private myFrameType As String = FrameType_Auto
        ''' <summary>
        ''' This is the default print mode, one of the two PrintMode_ constants.
        ''' </summary>
        Private myPrintMode As String = PrintMode_PServer
        ''' <summary>
        ''' Unlike the other flags, authentication starts as "True", so a new object reports
        ''' IsEnableAuthenticationSystem as True.
        ''' </summary>
        Private myEnableAuthenticationSystem As String = Boolean.TrueString
        Private myEnableIpx As String = Boolean.FalseString

#End Region

        ''' <summary>
        ''' Both lists are created at construction so Copy and Equals can call into them directly.
        ''' Assigning Nothing through either property makes those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Private myPServerList As New Parameter.CPServerList
        Private myNPrinterList As New Parameter.CNPrinterList

        ''' <summary>
        ''' Each list's maximum is 1. These are constants for callers; the list setters in this
        ''' class take whatever list is assigned.
        ''' </summary>
        Public Const PServerList_MAX As Integer = 1
        Public Const NPrinterList_MAX As Integer = 1

        ' フレームタイプ Auto
        Public Const FrameType_Auto As String = "Auto"
        ' フレームタイプ Ethernet802_3
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        ' フレームタイプ EthernetII
        Public Const FrameType_EthernetII As String = "EthernetII"
        ' フレームタイプ Ethernet802_2
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        ' フレームタイプ EthernetSnap
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"
        ' 印刷種別 PServer
        Public Const PrintMode_PServer As String = "PServer"
        ' 印刷種別 NPrinter
        Public Const PrintMode_NPrinter As String = "NPrinter"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                ' The value is stored as given. IsEnable parses it with CBool, so text that is
                ' neither a Boolean literal nor a number throws InvalidCastException there.
                myEnable = Value
            End Set
        End Property
        Public Property FrameType() As String
            Get
                Return myFrameType
            End Get
            Set(ByVal Value As String)
                myFrameType = Value
            End Set
        End Property
        Public Property PrintMode() As String
            Get
                Return myPrintMode
            End Get
            Set(ByVal Value As String)
                myPrintMode = Value
            End Set
        End Property
        ' 認証システムを使用する（valueは取得した値をそのまま入れる。）
        Public Property EnableAuthenticationSystem() As String
            Get
                Return myEnableAuthenticationSystem
            End Get
            Set(ByVal Value As String)
                myEnableAuthenticationSystem = Value
            End Set
        End Property
        Public Property EnableIpx() As String
            Get
                Return myEnableIpx
            End Get
            Set(ByVal Value As String)
                myEnableIpx = Value
            End Set
        End Property
        Public Property PServerList() As Parameter.CPServerList
            Get
                Return myPServerList
            End Get
            Set(ByVal Value As Parameter.CPServerList)
                myPServerList = Value
            End Set
        End Property
        Public Property NPrinterList() As Parameter.CNPrinterList
            Get
                Return myNPrinterList
            End Get
            Set(ByVal Value As Parameter.CNPrinterList)
                myNPrinterList = Value
            End Set
        End Property
#Region "Function"

        ''' <summary>NetWare情報をコピーします</summary>
        ''' <returns>コピーしたNetWare情報</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNetWare

            Dim work As New CNetWare

            With work
                .Enable = Enable
                .FrameType = FrameType
                .PrintMode = PrintMode
                .EnableAuthenticationSystem = EnableAuthenticationSystem
                .EnableIpx = EnableIpx
                ' The lists are taken from their own Copy rather than by sharing the reference.
                .PServerList = PServerList.Copy()
                .NPrinterList = NPrinterList.Copy()

            End With

            Return work

        End Function
        ''' <summary>
        ''' NetWare情報の比較
        ''' </summary>
        ''' <param name="objInfo">比較するNetWare情報</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CNetWare) As Boolean

            ' This is an overload taking CNetWare. objInfo and this object's string properties
            ' must not be Nothing. Comparisons are ordinal and case-sensitive, so "Auto" and
            ' "auto" differ.
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not FrameType.Equals(.FrameType) Then
                    Return False
                End If
                If Not PrintMode.Equals(.PrintMode) Then
                    Return False
                End If
                If Not EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) Then
                    Return False
                End If
                If Not EnableIpx.Equals(.EnableIpx) Then
                    Return False
                End If
                ' The lists are compared through their own Equals, whose meaning is set by the
                ' list classes.
                If Not PServerList.Equals(.PServerList) Then
                    Return False
                End If
                If Not NPrinterList.Equals(.NPrinterList) Then
                    Return False
                End If
            End With

            ' This line is reached only when all seven checks above have matched.
            Return True

        End Function
#End Region

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool reads "True"/"False" in any case, or numeric text; other text throws
                ' InvalidCastException. The setter writes back "True" or "False" through CStr.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' The IPX and authentication flags below use the same string-backed Boolean pattern.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableIpx() As Boolean
            Get
                Return CBool(myEnableIpx)
            End Get
            Set(ByVal Value As Boolean)
                myEnableIpx = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                Return CBool(myEnableAuthenticationSystem)
            End Get
            Set(ByVal Value As Boolean)
                myEnableAuthenticationSystem = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
