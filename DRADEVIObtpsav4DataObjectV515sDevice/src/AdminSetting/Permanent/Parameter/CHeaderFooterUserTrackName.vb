Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' Whether the user track name is stamped; on by default.
  ''' </summary>
  Public Class CHeaderFooterUserTrackName
    Property Enable() As String = "On"

    Public Function Copy() As CHeaderFooterUserTrackName
      Dim obj As New CHeaderFooterUserTrackName

      With obj
        .Enable = Enable
      End With

      Return (obj)
    End Function

    ''' <summary>
    ''' Ordinal string comparison, so "On" and "on" differ.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CHeaderFooterUserTrackName) As Boolean
      With objInfo
        If Enable.Equals(.Enable) = False Then
          Return (False)
        End If
      End With

      Return (True)
    End Function

  End Class
End Namespace
