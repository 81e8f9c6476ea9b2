Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' Header/footer stamping: one free text plus a nested on/off object for each stamped item.
  ''' </summary>
  Public Class CHeaderFooter
    Property StringCharacter() As String = ""
    Property DistributionNumber() As CHeaderFooterDistributionNumber = New CHeaderFooterDistributionNumber
    Property DateTime() As CHeaderFooterDateTime = New CHeaderFooterDateTime
    Property UserTrackName() As CHeaderFooterUserTrackName = New CHeaderFooterUserTrackName
    Property SerialNumber() As CHeaderFooterSerialNumber = New CHeaderFooterSerialNumber
    Property JobNumber() As CHeaderFooterJobNumber = New CHeaderFooterJobNumber

    ''' <summary>
    ''' Each nested part goes through its own Copy, so editing the clone never reaches the source's
    ''' parts.
    ''' </summary>
    Public Function Copy() As CHeaderFooter
      Dim obj As New CHeaderFooter

      With obj
        .StringCharacter = StringCharacter
        .DistributionNumber = DistributionNumber.Copy
        .DateTime = DateTime.Copy
        .UserTrackName = UserTrackName.Copy
        .SerialNumber = SerialNumber.Copy
        .JobNumber = JobNumber.Copy
      End With

      Return (obj)
    End Function

    ''' <summary>
    ''' Nested parts compare through their own typed Equals. None of them may be Nothing on this
    ''' side.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CHeaderFooter) As Boolean
      With objInfo
        If StringCharacter.Equals(.StringCharacter) = False Then
          Return (False)
        End If
        If DistributionNumber.Equals(.DistributionNumber) = False Then
          Return (False)
        End If
        If DateTime.Equals(.DateTime) = False Then
          Return (False)
        End If
        If UserTrackName.Equals(.UserTrackName) = False Then
          Return (False)
        End If
        If SerialNumber.Equals(.SerialNumber) = False Then
          Return (False)
        End If
        If JobNumber.Equals(.JobNumber) = False Then
          Return (False)
        End If
      End With

      Return (True)
    End Function

  End Class
End Namespace
