' Models the HTTP server setting for XML serialization as type Http: an on/off string plus a port
' list and a WebDAV server setting held as child objects. The constructor fills every field, so
' Copy and Equals can dereference the children without null checks. Copy produces a deep copy by
' calling each child's Copy. The typed Equals compares field by field and stops at the first
' difference.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Http server setting
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Http")> _
    Public Class CHttp

#Region " Member Variables "

#Region " Variables "

        Private myEnable As String
        Private myPortList As CPortList
        Private myWebDavServerSetting As CWebDavServerSetting

#End Region

#End Region

#Region " Properties "

        ''' <summary>
        '''  HTTP Server
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Port
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortList() As CPortList
            Get
                Return myPortList
            End Get
            Set(ByVal value As CPortList)
                myPortList = value
            End Set
        End Property

        Public Property WebDavServerSetting() As CWebDavServerSetting
            Get
                Return myWebDavServerSetting
            End Get
            Set(ByVal value As CWebDavServerSetting)
                myWebDavServerSetting = value
            End Set
        End Property


#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' XmlSerializer needs this public parameterless constructor, and these defaults stay
            ' for any element missing from the XML.
            myEnable = "False"
            myPortList = New CPortList
            myWebDavServerSetting = New CWebDavServerSetting
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CHttp
            Dim content As New CHttp
            With content
                'パラメータ
                .Enable = Enable
                ' Children are copied through their own Copy so the clone shares no mutable child
                ' with the source; if PortList has been set to Nothing, this line throws
                ' NullReferenceException.
                .PortList = PortList.Copy
                .WebDavServerSetting = Me.WebDavServerSetting.Copy()
            End With
            Return content
        End Function

        ''' <summary>
        ''' Declared Overloads, not Overrides, so it is chosen only when the argument is typed
        ''' CHttp; a call through Object still uses reference equality. A Nothing argument throws
        ''' NullReferenceException inside the With block.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CHttp) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If PortList.Equals(.PortList) = False Then Return False
                If WebDavServerSetting.Equals(.WebDavServerSetting) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
