' Holds three next-job reset choices as strings, all empty by default, with a Copy and a
' case-sensitive, field-by-field Equals.
Namespace AdminSetting.Permanent.Parameter
Public Class CNextJobReset

    Public Property Staple As String
    Public Property Direction As String
    Public Property Send As String

    ''' <summary>
    ''' Empty strings rather than Nothing, so Equals can call String.Equals on each field.
    ''' </summary>
    Public Sub New()
        Staple = ""
        Direction = ""
        Send = ""
    End Sub
    Public Function Copy() As CNextJobReset
        Dim target As New CNextJobReset
        With target
            .Staple = Me.Staple
            .Direction = Me.Direction
            .Send = Me.Send
        End With
        Return target

    End Function
    ''' <summary>
    ''' Returns False at the first differing field; objInfo and every field on both sides must be
    ''' non-Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CNextJobReset) As Boolean
        With objInfo
            If Not Me.Staple.Equals(.Staple) Then
                Return False
            End If
            If Not Me.Direction.Equals(.Direction) Then
                Return False
            End If
            If Not Me.Send.Equals(.Send) Then
                Return False
            End If

        End With
        Return True
    End Function
End Class
End Namespace
