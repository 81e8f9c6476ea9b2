' Pairs an implementation version with a protocol version for one OpenAPI support entry, both
' created with the object. Copy rebuilds the pair through each child's Copy. Equals compares the
' implementation version first, then the protocol version.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Namespace Version
''' <summary>
''' OpenAPI Support Version
''' </summary>
<System.Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Version")> _
Public Class COpenAPISupportVersion
    Private myImplementVersion As New CCommonImplementVersion
    ''' <summary>
    ''' Implement Version
    ''' </summary>
    Public Property ImplementVersion() As CCommonImplementVersion
        Get
            Return myImplementVersion
        End Get
        Set(ByVal Value As CCommonImplementVersion)
            myImplementVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' Equals treats two entries as equal only when this value and ImplementVersion both match.
    ''' </summary>
    Private myProtocolVersion As New CCommonVersion
    ''' <summary>
    ''' Protocol Version
    ''' </summary>
    Public Property ProtocolVersion() As CCommonVersion
        Get
            Return myProtocolVersion
        End Get
        Set(ByVal Value As CCommonVersion)
            myProtocolVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' コピー
    ''' </summary>
    Public Function Copy() As COpenAPISupportVersion
        'Instance
        Dim newObj As New COpenAPISupportVersion

        Dim work As COpenAPISupportVersion = newObj
        With work
            ' Both children must be instances, since Copy calls into each of them.
            .ImplementVersion = ImplementVersion.Copy()
            .ProtocolVersion = ProtocolVersion.Copy()
        End With
        work = Nothing

        'Copy Data
        Return newObj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    Public Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean

        Dim master As COpenAPISupportVersion = objInfo
        ' objInfo must be an instance; the protocol versions are compared only when the
        ' implementation versions are equal.
        If Not ImplementVersion.Equals(master.ImplementVersion) Then
            Return False
        ElseIf Not ProtocolVersion.Equals(master.ProtocolVersion) Then
            Return False
        Else
            master = Nothing
            Return True
        End If
    End Function
End Class
End Namespace
