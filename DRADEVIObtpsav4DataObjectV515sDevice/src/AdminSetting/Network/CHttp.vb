' Groups an enable flag with a nested Parameter.CPortList and Parameter.CWebDavServerSetting into
' a serializable object of XML type Http. This class has no Boolean view of the flag, so callers
' work with its text directly. Copy takes both nested objects through their own Copy. Equals
' compares the flag as text and the nested objects through their own Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Http")> _
    Public Class CHttp

#Region "Declarations"

        Private myEnable As String = "False"
        ''' <summary>
        ''' Both nested objects are created with the instance so Copy and Equals can call into them;
        ''' replacing either with Nothing makes those methods throw.
        ''' </summary>
        Private myPortList As New Parameter.CPortList
        Private myWebDavServerSetting As New Parameter.CWebDavServerSetting

#End Region

#Region "Properties"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property PortList() As Parameter.CPortList
            Get
                Return myPortList
            End Get
            Set(ByVal Value As Parameter.CPortList)
                myPortList = Value
            End Set
        End Property

        Public Property WebDavServerSetting() As Parameter.CWebDavServerSetting
            Get
                Return myWebDavServerSetting
            End Get
            Set(ByVal Value As Parameter.CWebDavServerSetting)
                myWebDavServerSetting = Value
            End Set
        End Property

#End Region

#Region "Constractor"

        Public Sub New()
        End Sub

#End Region

#Region "Methods"

        Public Function Copy() As CHttp
            Dim objCopy As New CHttp
            With objCopy
                .Enable = Me.Enable
                .PortList = Me.PortList.Copy
                .WebDavServerSetting = Me.WebDavServerSetting.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Returns False at the first mismatch, starting with the flag text, which is compared
        ''' case-sensitively; for example False against false is a mismatch.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CHttp) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PortList.Equals(.PortList) Then Return False
                If Not Me.WebDavServerSetting.Equals(.WebDavServerSetting) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
