' Holds three power-state strings (SubPower, Sleep and LowPower), all starting empty, with a value
' Copy and a field-by-field Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s

Namespace AdminInfo.Status
<XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.Status")> _
Public Class CPowerStatus
    Private mySubPower As String = ""
    Private mySleep As String = ""
    Private myLowPower As String = ""

    Public Property SubPower() As String
        Get
            Return mySubPower
        End Get
        Set(ByVal Value As String)
            mySubPower = Value
        End Set
    End Property
    Public Property Sleep() As String
        Get
            Return mySleep
        End Get
        Set(ByVal Value As String)
            mySleep = Value
        End Set
    End Property
    Public Property LowPower() As String
        Get
            Return myLowPower
        End Get
        Set(ByVal Value As String)
            myLowPower = Value
        End Set
    End Property

    ''' <summary>
    ''' Inside the With block the right-hand names carry no dot, so they read this instance and
    ''' assign to the new object.
    ''' </summary>
    Public Function Copy() As CPowerStatus
        Dim objRtn As CPowerStatus

        objRtn = New CPowerStatus
        With objRtn
            .SubPower = SubPower
            .Sleep = Sleep
            .LowPower = LowPower

        End With

        Return objRtn
    End Function

    ''' <summary>
    ''' Returns True only when all three strings match ordinally. A Nothing argument, or a field on
    ''' this instance set to Nothing, throws NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CPowerStatus) As Boolean
        With objInfo

            If Me.SubPower.Equals(.SubPower) = False Then
                Return False
            End If

            If Me.Sleep.Equals(.Sleep) = False Then
                Return False
            End If

            If Me.LowPower.Equals(.LowPower) = False Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
