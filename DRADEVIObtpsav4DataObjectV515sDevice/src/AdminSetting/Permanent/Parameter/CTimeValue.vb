' Holds a time of day as hour and minute text, serialised under the type name "Time". Both setters
' parse the input and store it only when it is in range, 0–23 for the hour and 0–59 for the
' minute, normalised to plain digits. Rejected input is dropped silently, and the previous value
' stays in place. Copy passes through the same setters, and Equals compares the stored, normalised
' text.
Imports System

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(TypeName:="Time")> _
    Public Class CTimeValue
        Private myHour As String = "0"
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal Value As String)
                Dim ItemIndex As Integer = 0
                ' TryParse accepts text such as " 07" and stores "7". An out-of-range value such
                ' as "24", or unparsable text, leaves the current hour unchanged and raises no
                ' exception.
                If Integer.TryParse(Value, ItemIndex) Then
                    If (ItemIndex > -1 AndAlso ItemIndex < 24) Then
                        myHour = ItemIndex.ToString
                    Else
                        'Error
                    End If
                Else
                    'Error
                End If
            End Set
        End Property
        Private myMinute As String = "0"
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal Value As String)
                Dim ItemIndex As Integer = 0
                If Integer.TryParse(Value, ItemIndex) Then
                    ' Minutes follow the same rule with range 0 to 59, so "60" is ignored and the
                    ' old minute stays.
                    If (ItemIndex > -1 AndAlso ItemIndex < 60) Then
                        myMinute = ItemIndex.ToString
                    Else
                        'Error
                    End If
                Else
                    'Error
                End If
            End Set
        End Property

        Public Function Copy() As CTimeValue
            Dim Ret As New CTimeValue
            With Ret
                ' The stored values are already normalised and in range, so the setters accept
                ' them unchanged.
                .Hour = Hour
                .Minute = Minute
            End With
            Return Ret
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTimeValue) As Boolean
            With objInfo
                ' The setters always store normalised text, so hours set as "07" and "7" compare
                ' equal here.
                If Not Hour.Equals(.Hour) Then
                    Return False
                End If
                If Not Minute.Equals(.Minute) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
