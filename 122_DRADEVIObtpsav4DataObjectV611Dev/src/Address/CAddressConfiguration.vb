' Holds three string settings for address entries, Support, MaxValue and UserEdit, all empty by
' default, and lets them be copied and compared field by field.
Imports System.Xml.Serialization

Namespace Address
    <XmlType(Namespace:="DataObjectV611.Device.Address")> _
    Public Class CAddressConfiguration

        Public Property Support As String = ""
        Public Property MaxValue As String = ""
        Public Property UserEdit As String = ""


        Public Function Copy() As CAddressConfiguration

            Dim objInfo As New CAddressConfiguration

            With objInfo
                .Support = Me.Support
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Makes an exact, case-sensitive comparison of all three fields and returns at the first
        ''' difference; objInfo's members are read directly, so it must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            With objInfo
                If (Not (Me.Support.Equals(.Support))) Then
                    Return (False)
                End If
                If (Not (Me.MaxValue.Equals(.MaxValue))) Then
                    Return (False)
                End If
                If (Not (Me.UserEdit.Equals(.UserEdit))) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
    End Class
End Namespace
