' Wraps one low-power setting value kept as a string, with a copy, a value comparison that needs a
' non-Nothing argument, and a display form.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CLowPower
        Private myValue As String

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property

        Public Sub New()
            myValue = ""
        End Sub

        Public Function Copy() As CLowPower
            Dim objCopyDest As New CLowPower

            With objCopyDest
                .Value = Me.Value
            End With

            Return objCopyDest
        End Function

        Public Overloads Function Equals(ByVal objInfo As CLowPower) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Returns "0" whenever the stored text is not numeric, for example for the empty string
        ''' set by the constructor or for "abc"; "15" comes back unchanged.
        ''' </summary>
        Public Function DispValue() As String
            If Not IsNumeric(myValue) Then
                Return "0"
            Else
                Return myValue.ToString
            End If
        End Function

    End Class

End Namespace
