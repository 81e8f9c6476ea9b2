' Holds a single header/footer date-time switch as the string Enable, starting at "On", with a
' Copy and an ordinal, case-sensitive Equals over that one string; objInfo must not be Nothing.
Namespace AdminSetting.Permanent.Parameter

  Public Class CHeaderFooterDateTime
    Property Enable() As String = "On"

    Public Function Copy() As CHeaderFooterDateTime
      Dim obj As New CHeaderFooterDateTime

      With obj
        .Enable = Enable
      End With

      Return (obj)
    End Function

    Public Function Equals(ByVal objInfo As CHeaderFooterDateTime) As Boolean
      With objInfo
        If Enable.Equals(.Enable) = False Then
          Return (False)
        End If
      End With

      Return (True)
    End Function

  End Class

End Namespace
