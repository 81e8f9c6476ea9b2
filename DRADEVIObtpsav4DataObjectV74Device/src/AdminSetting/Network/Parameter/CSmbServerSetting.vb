' Groups a common SMB server part and a file sharing part into one XML-serializable setting, and
' both parts start as new instances. Copy and Equals hand the work to the matching methods of the
' two parts.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CSmbServerSetting

        Private myServerCommon As New CSmbServerCommon()
        Private myFileSharingSetting As New CSmbFileSharingSetting()

        Public Property ServerCommon() As CSmbServerCommon
            Get
                Return myServerCommon
            End Get
            Set(ByVal Value As CSmbServerCommon)
                myServerCommon = Value
            End Set
        End Property

        Public Property FileSharingSetting() As CSmbFileSharingSetting
            Get
                Return myFileSharingSetting
            End Get
            Set(ByVal Value As CSmbFileSharingSetting)
                myFileSharingSetting = Value
            End Set
        End Property


        ''' <summary>
        ''' The copy is built from each part's own Copy result rather than from the current
        ''' references.
        ''' </summary>
        Public Function Copy() As CSmbServerSetting
            Dim objInfo As New CSmbServerSetting()
            With objInfo
                .ServerCommon = ServerCommon.Copy
                .FileSharingSetting = FileSharingSetting.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo and both parts of this instance must not be Nothing. That holds unless a setter
        ''' was given Nothing. The common part is compared first.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSmbServerSetting) As Boolean
            With objInfo
                If Not ServerCommon.Equals(.ServerCommon) Then Return False
                If Not FileSharingSetting.Equals(.FileSharingSetting) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
