Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' Whether the job number is stamped; on by default.
  ''' </summary>
  Public Class CHeaderFooterJobNumber
    Property Enable() As String = "On"

    Public Function Copy() As CHeaderFooterJobNumber
      Dim obj As New CHeaderFooterJobNumber

      With obj
        .Enable = Enable
      End With

      Return (obj)
    End Function

    ''' <summary>
    ''' Ordinal string comparison, so "On" and "on" differ.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CHeaderFooterJobNumber) As Boolean
      With objInfo
        If Enable.Equals(.Enable) = False Then
          Return (False)
        End If
      End With

      Return (True)
    End Function

  End Class
End Namespace
