' Holds HTTP settings for XML serialization: an enable flag kept as text, a nested port list and a
' nested WebDAV server setting. Copy builds a new instance and gives each nested object its own
' Copy. Equals checks the flag ordinally, then delegates to the nested objects' Equals. There is
' no Boolean helper, so callers read and write Enable as a string.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

<System.Xml.Serialization.XmlType(TypeName:="Http")> _
Public Class CHttp
    Public Sub New()

    End Sub
#Region "プロパティ"

    Private myEnable As String = "False"
    ''' <summary>
    ''' Http設定
    ''' </summary>
    ''' <value>Http設定</value>
    ''' <returns>Http設定</returns>
    ''' <remarks>default = "False"</remarks>
    Public Property Enable() As String
        Set(ByVal Value As String)
            myEnable = Value
        End Set
        Get
            Return myEnable
        End Get
    End Property

    ''' <summary>
    ''' Both nested settings start as fresh instances, so Copy and Equals can call into them.
    ''' Setting either one to Nothing makes those calls raise NullReferenceException.
    ''' </summary>
    Private myPortList As New Parameter.CPortList
    ''' <summary>
    ''' ポートの設定
    ''' </summary>
    ''' <value>ポートの設定</value>
    ''' <returns>ポートの設定</returns>
    ''' <remarks></remarks>
    Public Property PortList() As Parameter.CPortList
        Set(ByVal Value As Parameter.CPortList)
            myPortList = Value
        End Set
        Get
            Return myPortList
        End Get
    End Property

    Private myWebDavServerSetting As New Parameter.CWebDavServerSetting
    ''' <summary>
    ''' WebDavサーバー設定
    ''' </summary>
    ''' <value>WebDavサーバー設定</value>
    ''' <returns>WebDavサーバー設定</returns>
    ''' <remarks></remarks>
    Public Property WebDavServerSetting() As Parameter.CWebDavServerSetting
        Set(ByVal Value As Parameter.CWebDavServerSetting)
            myWebDavServerSetting = Value
        End Set
        Get
            Return myWebDavServerSetting
        End Get
    End Property
#End Region

#Region "メソッド"

    ''' <summary>
    ''' 設定値をコピーする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>値型のものはコピーして終了、参照型のものはインスタンスを取得してからコピーする</remarks>
    Public Function Copy() As CHttp
        Dim ntwHttp As New CHttp
        With ntwHttp
            .Enable = Enable
            .PortList = PortList.Copy
            .WebDavServerSetting = WebDavServerSetting.Copy
        End With
        Return ntwHttp
    End Function

    ''' <summary>
    ''' 設定値を比較する
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CHttp) As Boolean
        ' Equals stops at the first difference, and "False" and "false" count as different here.
        ' Nothing as the argument raises NullReferenceException.
        With objInfo
            If Not Enable.Equals(.Enable) Then Return False
            If Not PortList.Equals(.PortList) Then Return False
            If Not WebDavServerSetting.Equals(.WebDavServerSetting) Then Return False
        End With

        Return True
    End Function

#End Region

End Class

End Namespace
