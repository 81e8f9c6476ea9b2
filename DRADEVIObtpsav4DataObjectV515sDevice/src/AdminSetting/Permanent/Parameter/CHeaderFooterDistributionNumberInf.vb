' Holds the distribution number text, its form and its start value as three strings, starting at
' "", "Variable" and "1". Copy duplicates all three, and Equals compares them in order with
' ordinal string equality, so a StartNumber of "1" and one of "01" are different even though they
' stand for the same number.
Namespace AdminSetting.Permanent.Parameter

  Public Class CHeaderFooterDistributionNumberInf
    Property NumberString() As String = ""
    Property FormNumber() As String = "Variable"
    Property StartNumber() As String = "1"

    Public Function Copy() As CHeaderFooterDistributionNumberInf
      Dim obj As New CHeaderFooterDistributionNumberInf

      With obj
        .NumberString = NumberString
        .FormNumber = FormNumber
        .StartNumber = StartNumber
      End With

      Return (obj)
    End Function

    Public Function Equals(ByVal objInfo As CHeaderFooterDistributionNumberInf) As Boolean
      With objInfo
        If NumberString.Equals(.NumberString) = False Then
          Return (False)
        End If
        If FormNumber.Equals(.FormNumber) = False Then
          Return (False)
        End If
        If StartNumber.Equals(.StartNumber) = False Then
          Return (False)
        End If
      End With

      Return (True)
    End Function

  End Class

End Namespace
