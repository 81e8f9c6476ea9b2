' Groups HTTP settings for XML serialization under the name Http: an Enable string plus nested
' CPortList and CWebDavServerSetting objects. Copy builds a new instance and clones both nested
' objects through their own Copy. Equals compares Enable ordinally, delegates to the nested
' objects' Equals, and returns False at the first mismatch.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="Http")> _
    Public Class CHttp

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Http Enable/Disable
        ''' </summary>
        ''' <value>Http Enable/Disable</value>
        ''' <returns>Http Enable/Disable</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to the text "False". No Boolean view or check exists here, so any string is
        ''' stored.
        ''' </summary>
        Private myEnable As String = "False"

        ''' <summary>
        ''' PortList
        ''' </summary>
        ''' <value>PortList</value>
        ''' <returns>PortList</returns>
        Public Property PortList() As CPortList
            Get
                Return myPortList
            End Get
            Set(ByVal value As CPortList)
                myPortList = value
            End Set
        End Property
        ''' <summary>
        ''' Both nested objects are created eagerly so Copy and Equals can call into them on a new
        ''' instance. Assigning Nothing to either one makes those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Private myPortList As New CPortList

        ''' <summary>
        ''' WebDav Server Setting
        ''' </summary>
        ''' <value>WebDav Server Setting</value>
        ''' <returns>WebDav Server Setting</returns>
        Public Property WebDavServerSetting() As CWebDavServerSetting
            Get
                Return myWebDavServerSetting
            End Get
            Set(ByVal value As CWebDavServerSetting)
                myWebDavServerSetting = value
            End Set
        End Property
        Private myWebDavServerSetting As New CWebDavServerSetting

        ''' <summary>
        ''' マシン情報をディープコピーする
        ''' </summary>
        Public Function Copy() As CHttp
            Dim objInfo As New CHttp

            objInfo.Enable = Enable
            objInfo.PortList = PortList.Copy()
            objInfo.WebDavServerSetting = WebDavServerSetting.Copy()

            Return objInfo
        End Function

        ''' <summary>
        ''' 自身と指定されたオブジェクトが等しいかどうか評価する
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CHttp) As Boolean
            ' objInfo and Enable on this side must be non-Nothing. Because this is Overloads,
            ' calls through Object use the inherited Equals instead.
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not PortList.Equals(.PortList) Then Return False
                If Not WebDavServerSetting.Equals(.WebDavServerSetting) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
