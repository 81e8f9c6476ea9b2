Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' Permanent internet-fax address: mail address, box, password and forwarding options, all text
  ''' and starting empty.
  ''' </summary>
  Public Class CIfaxPermanentAddress
    Property MailAddress() As String = ""
    Property BoxNo() As String = ""
    Property Password() As String = ""
    Property ForwardOn() As String = ""
    Property ShortenOn() As String = ""
    Property ForwardTo() As String = ""

    ''' <summary>
    ''' Strings are immutable, so copying the references gives an independent clone.
    ''' </summary>
    Public Function Copy() As CIfaxPermanentAddress
      Dim obj As New CIfaxPermanentAddress

      With obj
        .MailAddress = MailAddress
        .BoxNo = BoxNo
        .Password = Password
        .ForwardOn = ForwardOn
        .ShortenOn = ShortenOn
        .ForwardTo = ForwardTo
      End With

      Return (obj)
    End Function

    ''' <summary>
    ''' Ordinal comparison of every field. objInfo and this object's fields must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CIfaxPermanentAddress) As Boolean
      With objInfo
        If MailAddress.Equals(.MailAddress) = False Then
          Return (False)
        End If
        If BoxNo.Equals(.BoxNo) = False Then
          Return (False)
        End If
        If Password.Equals(.Password) = False Then
          Return (False)
        End If
        If ForwardOn.Equals(.ForwardOn) = False Then
          Return (False)
        End If
        If ShortenOn.Equals(.ShortenOn) = False Then
          Return (False)
        End If
        If ForwardTo.Equals(.ForwardTo) = False Then
          Return (False)
        End If
      End With

      Return (True)
    End Function

  End Class
End Namespace
