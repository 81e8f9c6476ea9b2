Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' Whether the serial number is stamped; on by default.
  ''' </summary>
  Public Class CHeaderFooterSerialNumber
    Property Enable() As String = "On"

    Public Function Copy() As CHeaderFooterSerialNumber
      Dim obj As New CHeaderFooterSerialNumber

      With obj
        .Enable = Enable
      End With

      Return (obj)
    End Function

    ''' <summary>
    ''' Ordinal string comparison, so "On" and "on" differ.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CHeaderFooterSerialNumber) As Boolean
      With objInfo
        If Enable.Equals(.Enable) = False Then
          Return (False)
        End If
      End With

      Return (True)
    End Function

  End Class
End Namespace
