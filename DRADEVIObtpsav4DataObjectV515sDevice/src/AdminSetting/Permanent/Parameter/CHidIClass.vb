Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' Where the ID sits on the card: block, byte address and length, all stored as text. The
  ''' defaults are block "0", address "6", length "1".
  ''' </summary>
  Public Class CHidIClass
    Private myIdBlockNumber As String = "0"
    Private myIdByteAddress As String = "6"
    Private myIdLength As String = "1"

    Public Property IdBlockNumber() As String
      Get
        Return myIdBlockNumber
      End Get
      Set(ByVal Value As String)
        myIdBlockNumber = Value
      End Set
    End Property

    Public Property IdByteAddress() As String
      Get
        Return myIdByteAddress
      End Get
      Set(ByVal Value As String)
        myIdByteAddress = Value
      End Set
    End Property

    Public Property IdLength() As String
      Get
        Return myIdLength
      End Get
      Set(ByVal Value As String)
        myIdLength = Value
      End Set
    End Property

    ''' <summary>
    ''' The properties only pass through to the backing fields, so copying through either gives the
    ''' same values.
    ''' </summary>
    Public Function Copy() As CHidIClass
      Dim obj As New CHidIClass

      With obj
        .IdBlockNumber = IdBlockNumber
        .IdByteAddress = IdByteAddress
        .IdLength = myIdLength
      End With

      Return (obj)
    End Function

    ''' <summary>
    ''' All three values compare as text, so "06" and "6" differ.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CHidIClass) As Boolean
      With objInfo
        If IdBlockNumber.Equals(.IdBlockNumber) = False Then
          Return (False)
        End If
        If IdByteAddress.Equals(.IdByteAddress) = False Then
          Return (False)
        End If
        If IdLength.Equals(.IdLength) = False Then
          Return (False)
        End If
      End With

      Return (True)
    End Function

  End Class
End Namespace
