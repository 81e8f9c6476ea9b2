' Records power state as three strings, SubPower, Sleep and LowPower, each starting empty. Copy
' returns a new instance with the same three values. Equals compares them ordinally in that order
' and returns False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminInfo.Certificate

Namespace AdminInfo.Status
    <XmlType(Namespace:="DataObjectV31.Device.AdminInfo.Status")> Public Class CPowerStatus

        Public Sub New()
        End Sub

        Private mySubPower As String = ""
        Public Property SubPower() As String
            Get
                Return mySubPower
            End Get
            Set(ByVal Value As String)
                mySubPower = Value
            End Set
        End Property
        Private mySleep As String = ""
        Public Property Sleep() As String
            Get
                Return mySleep
            End Get
            Set(ByVal Value As String)
                mySleep = Value
            End Set
        End Property
        Private myLowPower As String = ""
        Public Property LowPower() As String
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As String)
                myLowPower = Value
            End Set
        End Property
        Public Function Copy() As CPowerStatus
            Dim objInfo As New CPowerStatus
            With objInfo
                .SubPower = SubPower
                .Sleep = Sleep
                .LowPower = LowPower
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This overloads Object.Equals rather than overriding it, so it runs only when the
        ''' argument is typed as CPowerStatus. objInfo and this object's three fields must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPowerStatus) As Boolean
            With objInfo
                If Not SubPower.Equals(.SubPower) Then Return False
                If Not Sleep.Equals(.Sleep) Then Return False
                If Not LowPower.Equals(.LowPower) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
