' Holds the Support and MaxValue strings of a copy setting, both empty by default, with a
' field-by-field Copy and Equals.
Imports System.Xml.Serialization

Namespace Address
    <XmlType(Namespace:="DataObjectV611.Device.Address")> _
    Public Class CCopyConfiguration

        Public Property Support As String = ""
        Public Property MaxValue As String = ""


        Public Function Copy() As CCopyConfiguration

            Dim objInfo As New CCopyConfiguration

            With objInfo
                .Support = Me.Support
                .MaxValue = Me.MaxValue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Makes an exact, case-sensitive comparison of both strings; objInfo is read without a
        ''' Nothing check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            With objInfo
                If (Not (Me.Support.Equals(.Support))) Then
                    Return (False)
                End If
                If (Not (Me.MaxValue.Equals(.MaxValue))) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
    End Class
End Namespace
