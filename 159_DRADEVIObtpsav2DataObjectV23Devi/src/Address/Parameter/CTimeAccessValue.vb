' Stores an hour and a minute as strings for XML serialization, defaulting both to "0", with copy,
' compare and reset helpers.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Address.Parameter")> _
Public Class CTimeAccessValue

    ''' <summary>
    ''' Kept as text; no range or numeric check is made, so any string round-trips unchanged.
    ''' </summary>
    Private myHour As String
    Private myMinute As String

    Public Property Hour() As String
        Get
            Return myHour
        End Get
        Set(ByVal value As String)
            myHour = value
        End Set
    End Property

    Public Property Minute() As String
        Get
            Return myMinute
        End Get
        Set(ByVal value As String)
            myMinute = value
        End Set
    End Property

    Public Sub New()
        myHour = "0"
        myMinute = "0"
    End Sub

    Public Function Copy() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CTimeAccessValue
        Dim objNewInfo As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CTimeAccessValue

        With objNewInfo
            .Hour = Me.Hour
            .Minute = Me.Minute
        End With
        Return objNewInfo
    End Function

    ''' <summary>
    ''' Compares text, not time: Hour "0" and "00" are unequal even though they name the same hour.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CTimeAccessValue) As Boolean
        With objInfo
            If Not Me.Hour.Equals(.Hour) Then
                Return False
            End If

            If Not Me.Minute.Equals(.Minute) Then
                Return False
            End If
        End With

        Return True
    End Function

    Public Sub SetDefault()
        myHour = "0"
        myMinute = "0"
    End Sub
End Class
End Namespace
