' Holds the device's NTP client settings (an enable flag, server address and port) as strings for
' XML serialization; Copy duplicates them field by field and Equals compares them case-sensitively
' field by field.
Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CNtp
        Private myEnable As String = Boolean.FalseString
        Private myServerAddress As String = ""
        Private myPortNo As String = ""

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        Sub New()
        End Sub
        Public Function Copy() As CNtp
            Dim cClass As New CNtp

            With cClass
                .Enable = Me.Enable
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
            End With
            Return cClass
        End Function
        ''' <summary>
        ''' This is Overloads, not Overrides, so only a CNtp-typed argument reaches it.
        ''' ServerAddress "Host" against "host" returns False, and objInfo = Nothing throws
        ''' NullReferenceException.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CNtp) As Boolean
            With objInfo
                If Not Me.Enable.Equals(objInfo.Enable) Then Return False
                If Not Me.ServerAddress.Equals(objInfo.ServerAddress) Then Return False
                If Not Me.PortNo.Equals(objInfo.PortNo) Then Return False
                Return True
            End With
        End Function

        ''' <summary>
        ''' CBool on read accepts "True" or "False" in any case or numeric text and throws
        ''' InvalidCastException otherwise; a write stores "True" or "False". XmlIgnore keeps this
        ''' property out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property
    End Class

End Namespace
