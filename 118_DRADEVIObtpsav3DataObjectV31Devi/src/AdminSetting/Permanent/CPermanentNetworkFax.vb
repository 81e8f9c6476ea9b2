' Groups the network fax permanent settings into a report part and a setting part. Copy rebuilds
' the pair through each part's own Copy. Equals returns True only when the report part and then
' the setting part both report equality.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 非転送属性：ネットワークFAX
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.AdminSetting.Permanent")> _
    Public Class CPermanentNetworkFax

#Region "Declarations"
        ''' <summary>
        ''' Both parts are created at construction, so a fresh or deserialized instance has
        ''' non-Nothing members for Copy and Equals to call into.
        ''' </summary>
        Private myNetworkFaxReport As New CNetworkFaxReport
        Private myNetworkFaxSetting As New CNetworkFaxSetting
#End Region 'Declarations

#Region "Properties"
        Public Property NetworkFaxReport() As CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal Value As CNetworkFaxReport)
                myNetworkFaxReport = Value
            End Set
        End Property

        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal Value As CNetworkFaxSetting)
                ' Visual Basic ignores case in identifiers, so value and Value name the same
                ' setter parameter.
                myNetworkFaxSetting = value
            End Set
        End Property
#End Region 'Properties

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentNetworkFax
            Dim objInfo As New CPermanentNetworkFax

            With objInfo
                .NetworkFaxReport = NetworkFaxReport.Copy
                .NetworkFaxSetting = NetworkFaxSetting.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            ' objInfo must not be Nothing. If the report parts differ, NetworkFaxSetting.Equals is
            ' never called.
            With objInfo
                If Me.NetworkFaxReport.Equals(.NetworkFaxReport) = False Then
                    Return False
                ElseIf Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function
#End Region 'Methods
    End Class
End Namespace
