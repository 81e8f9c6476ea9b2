' Wraps one authentication-server setting, creating it in the constructor and delegating Copy and
' Equals to that object's own Copy and Equals, so the wrapped object must stay non-Nothing.
Namespace AdminSetting.Permanent.Parameter
Public Class CNfcAuthInfo

    Public Property AuthServerInfo As CAuthServerInfo

    Public Sub New()
        AuthServerInfo = New CAuthServerInfo
    End Sub
    Public Function Copy() As CNfcAuthInfo
        Dim target As New CNfcAuthInfo
        With target
            .AuthServerInfo = Me.AuthServerInfo.Copy
        End With
        Return target
    End Function
    Public Overloads Function Equals(ByVal objInfo As CNfcAuthInfo) As Boolean
        With objInfo
            If Not Me.AuthServerInfo.Equals(.AuthServerInfo) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
