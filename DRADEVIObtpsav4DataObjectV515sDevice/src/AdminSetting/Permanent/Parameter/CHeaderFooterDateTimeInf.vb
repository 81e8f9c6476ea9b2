' Holds the date and time format choices for a header or footer as two strings, starting at
' "Date1" and "Off". Copy duplicates both, and Equals returns False at the first string that
' differs under ordinal comparison.
Namespace AdminSetting.Permanent.Parameter

  Public Class CHeaderFooterDateTimeInf
    Property DateType() As String = "Date1"
    Property TimeType() As String = "Off"

    Public Function Copy() As CHeaderFooterDateTimeInf
      Dim obj As New CHeaderFooterDateTimeInf

      With obj
        .DateType = DateType
        .TimeType = TimeType
      End With

      Return (obj)
    End Function

    Public Function Equals(ByVal objInfo As CHeaderFooterDateTimeInf) As Boolean
      With objInfo
        If DateType.Equals(.DateType) = False Then
          Return (False)
        End If
        If TimeType.Equals(.TimeType) = False Then
          Return (False)
        End If
      End With

      Return (True)
    End Function

  End Class

End Namespace
