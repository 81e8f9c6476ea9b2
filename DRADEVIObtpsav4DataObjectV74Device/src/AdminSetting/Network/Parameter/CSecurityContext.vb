' Holds a security-context entry (service identifier, service name and lifetime) as strings for
' XML serialization. Copy duplicates the three values and Equals compares them. The public
' constants give the one service identifier and the six lifetime texts that the defaults draw on.
' The setters accept any string and do not check it against them.
Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CSecurityContext

#Region " Member "
        ''' <summary>
        ''' The defaults come from the constants below, so a new instance starts with service
        ''' "Printer" and lifetime "10h".
        ''' </summary>
        Private myServiceID As String = ServiceID_Printer
        Private myServiceName As String = ""
        Private myLifeTime As String = LifeTime_10h
#End Region

#Region " Const "
        Public Const ServiceID_Printer As String = "Printer"

        ''' <summary>
        ''' The six lifetime texts are plain strings that Equals compares exactly, so "1h" and "1H"
        ''' count as different values.
        ''' </summary>
        Public Const LifeTime_15m As String = "15m"
        Public Const LifeTime_30m As String = "30m"
        Public Const LifeTime_1h As String = "1h"
        Public Const LifeTime_5h As String = "5h"
        Public Const LifeTime_10h As String = "10h"
        Public Const LifeTime_24h As String = "24h"
#End Region

#Region " Property "
        Public Property ServiceID() As String
            Get
                Return myServiceID
            End Get
            Set(ByVal value As String)
                myServiceID = value
            End Set
        End Property

        Public Property ServiceName() As String
            Get
                Return myServiceName
            End Get
            Set(ByVal value As String)
                myServiceName = value
            End Set
        End Property

        Public Property LifeTime() As String
            Get
                Return myLifeTime
            End Get
            Set(ByVal value As String)
                myLifeTime = value
            End Set
        End Property
#End Region

#Region " Public Method "


        ''' <summary>
        ''' Assigns the three immutable strings to a new instance, so editing the copy leaves this
        ''' one unchanged.
        ''' </summary>
        Public Function Copy() As CSecurityContext

            Dim objInfo As New CSecurityContext()
            With objInfo
                .ServiceID = Me.ServiceID
                .ServiceName = Me.ServiceName
                .LifeTime = Me.LifeTime
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' インスタンス　比較
        ''' </summary>
        ''' <param name="objInfo">比較するインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(objInfo As CSecurityContext) As Boolean

            ' Compares ordinally and case-sensitively in declaration order, returning False at the
            ' first mismatch. objInfo and this instance's three strings must not be Nothing.
            With objInfo
                If Not Me.ServiceID.Equals(.ServiceID) Then
                    Return False
                End If
                If Not Me.ServiceName.Equals(.ServiceName) Then
                    Return False
                End If
                If Not Me.LifeTime.Equals(.LifeTime) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
