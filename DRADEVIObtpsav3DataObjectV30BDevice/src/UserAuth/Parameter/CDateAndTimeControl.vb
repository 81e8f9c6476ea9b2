' Pairs a CDateAndTime value with two text settings, DisplyType and DefaultType, for XML
' serialization; the texts start empty and the value starts new. Copy duplicates the nested value
' through CDateAndTime.Copy, and the typed Equals compares it through CDateAndTime.Equals. Both
' therefore work by content all the way down to the time zone.
Option Strict Off
Option Explicit On

Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CDateAndTimeControl

        Private myValue As CDateAndTime
        Public Property Value() As CDateAndTime
            Get
                Return Me.myValue
            End Get
            Set(ByVal Value As CDateAndTime)
                Me.myValue = Value
            End Set
        End Property

        Private myDisplyType As String
        Public Property DisplyType() As String
            Get
                Return Me.myDisplyType
            End Get
            Set(ByVal Value As String)
                Me.myDisplyType = Value
            End Set
        End Property

        Private myDefaultType As String
        Public Property DefaultType() As String
            Get
                Return Me.myDefaultType
            End Get
            Set(ByVal Value As String)
                Me.myDefaultType = Value
            End Set
        End Property

        Public Sub New()
            ' A new nested value is created so that Copy and Equals can call into it; they would
            ' throw on Nothing.
            Me.myValue = New CDateAndTime
            Me.myDisplyType = ""
            Me.myDefaultType = ""
        End Sub

        Public Function Copy() As CDateAndTimeControl
            Copy = New CDateAndTimeControl
            With Copy
                .Value = Me.Value.Copy
                .DisplyType = Me.DisplyType
                .DefaultType = Me.DefaultType
            End With
        End Function

        Public Overloads Function Equals(ByVal objInfo As CDateAndTimeControl) As Boolean
            With objInfo
                ' Returns False at the first mismatch. The nested comparison runs first and covers
                ' every date, time and zone field; the two texts are then compared ordinally.
                Equals = False
                If Me.Value.Equals(.Value) = False Then Exit Function
                If Me.DisplyType.Equals(.DisplyType) = False Then Exit Function
                If Me.DefaultType.Equals(.DefaultType) = False Then Exit Function
            End With
            Return True
        End Function

    End Class
End Namespace
