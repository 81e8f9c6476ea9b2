Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' Disk overwrite setting, off and "Mode1" by default. Enable is text, so checks are against the
  ''' string "False", not a Boolean.
  ''' </summary>
  Public Class CHddTemporaryOverwrite
    Property Enable() As String = "False"
    Property Mode() As String = "Mode1"

    Public Function Copy() As CHddTemporaryOverwrite
      Dim obj As New CHddTemporaryOverwrite

      With obj
        .Enable = Enable
        .Mode = Mode
      End With

      Return (obj)
    End Function

    ''' <summary>
    ''' Ordinal comparison, so "false" and "False" differ.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CHddTemporaryOverwrite) As Boolean
      With objInfo
        If Enable.Equals(.Enable) = False Then
          Return (False)
        End If
        If Mode.Equals(.Mode) = False Then
          Return (False)
        End If
      End With

      Return (True)
    End Function

  End Class
End Namespace
