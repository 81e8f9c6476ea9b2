' Holds one switch for the header/footer distribution number as the string Enable, defaulting to
' "On", with a Copy and an ordinal Equals; the compared object must not be Nothing.
Namespace AdminSetting.Permanent.Parameter

  Public Class CHeaderFooterDistributionNumber
    Property Enable() As String = "On"

    Public Function Copy() As CHeaderFooterDistributionNumber
      Dim obj As New CHeaderFooterDistributionNumber

      With obj
        .Enable = Enable
      End With

      Return (obj)
    End Function

    Public Function Equals(ByVal objInfo As CHeaderFooterDistributionNumber) As Boolean
      With objInfo
        If Enable.Equals(.Enable) = False Then
          Return (False)
        End If
      End With

      Return (True)
    End Function

  End Class

End Namespace
