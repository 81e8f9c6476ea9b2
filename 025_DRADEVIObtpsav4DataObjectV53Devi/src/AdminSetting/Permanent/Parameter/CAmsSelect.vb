Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' Select the AMS function.
  ''' </summary>
  Public Class CAmsSelect
    ''' <summary>
    ''' Both default to empty text. Equals treats empty text as an ordinary value.
    ''' </summary>
    Private myPlaten As String = ""
    Private myAdf As String = ""

    ''' <summary>
    ''' [ID: ]Plate glass When AMS is unselected the background density is not adjusted.
    ''' </summary>
    Public Property Platen() As String
      Get
        Return myPlaten
      End Get
      Set(ByVal Value As String)
        myPlaten = Value
      End Set
    End Property
    ''' <summary>
    ''' [ID: ]ADF When AMS is unselected, the background density is not adjusted.
    ''' </summary>
    Public Property Adf() As String
      Get
        Return myAdf
      End Get
      Set(ByVal Value As String)
        myAdf = Value
      End Set
    End Property

    Public Sub New()
      MyBase.New()
    End Sub

    Public Function Copy() As CAmsSelect
      Dim objInfo As New CAmsSelect
      With objInfo
        .Platen = Me.Platen
        .Adf = Me.Adf
      End With
      Return objInfo
    End Function

    ''' <summary>
    ''' Comparison is ordinal and case-sensitive. objInfo, Platen and Adf must all be non-Nothing,
    ''' or NullReferenceException is raised.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAmsSelect) As Boolean
      With objInfo
        If Not (Me.Platen.Equals(.Platen)) Then
          Return False
        End If
        If Not (Me.Adf.Equals(.Adf)) Then
          Return False
        End If
      End With

      Return True
    End Function
  End Class
End Namespace
