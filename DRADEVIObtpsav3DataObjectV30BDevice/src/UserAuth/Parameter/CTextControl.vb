' Wraps a single text value, starting empty, with a field-wise Copy and an ordinal, case-sensitive
' Equals for change detection.
Option Strict On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CTextControl
        Private myValue As String

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        Public Sub New()
            myValue = ""
        End Sub

        Public Function Copy() As CTextControl
            Dim myClone As New CTextControl
            With myClone
                .Value = Me.Value
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' Returns False only when the two values differ by ordinal comparison. A Nothing argument
        ''' raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTextControl) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
