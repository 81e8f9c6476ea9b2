' Holds a time-zone offset as hour and minute texts, both empty by default, used inside
' CDateAndTime. Copy returns a new instance with the same texts, and the typed Equals compares
' them ordinally.
Option Strict Off
Option Explicit On

Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CDateAndTimeZone

        Private myHour As String
        Public Property Hour() As String
            Get
                Return Me.myHour
            End Get
            Set(ByVal Value As String)
                Me.myHour = Value
            End Set
        End Property

        Private myMinute As String
        Public Property Minute() As String
            Get
                Return Me.myMinute
            End Get
            Set(ByVal Value As String)
                Me.myMinute = Value
            End Set
        End Property

        Public Sub New()
            Me.myHour = ""
            Me.myMinute = ""
        End Sub

        Public Function Copy() As CDateAndTimeZone
            Copy = New CDateAndTimeZone
            With Copy
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With
        End Function

        Public Overloads Function Equals(ByVal objInfo As CDateAndTimeZone) As Boolean
            With objInfo
                ' Starts with False so that each Exit Function returns it. Both texts must match
                ' exactly for True, so "09" and "9" differ.
                Equals = False
                If Me.Hour.Equals(.Hour) = False Then Exit Function
                If Me.Minute.Equals(.Minute) = False Then Exit Function
            End With
            Return True
        End Function

    End Class
End Namespace
