' Holds a sensor's color space as a string that starts as FullColor, with copy, comparison and a
' derived color flag.
Namespace AdminSetting.DetailInfo

Public Class CSensor

  Private Const COLORSPACE_COLOR As String = "FullColor"

  Private myColorSpace As String
  Public Property ColorSpace() As String
    Get
      Return myColorSpace
    End Get
    Set(ByVal Value As String)
      myColorSpace = Value
    End Set
  End Property

  Public Sub New()
    myColorSpace = COLORSPACE_COLOR
  End Sub

  Public Function Copy() As CSensor
    Dim info As New CSensor
    info.ColorSpace = Me.ColorSpace
    Copy = info
  End Function

  Public Function Equals(ByVal objInfo As CSensor) As Boolean
    If Me.ColorSpace.Equals(objInfo.ColorSpace) = False Then
      Equals = False
    Else
      Equals = True
    End If
  End Function

  ''' <summary>
  ''' True only for the exact, case-sensitive text FullColor; Nothing, an empty string or
  ''' "fullcolor" all give False. A new CSensor therefore reports True until ColorSpace is changed.
  ''' </summary>
  Public ReadOnly Property IsColor() As Boolean
    Get
      If myColorSpace Is Nothing OrElse "".Equals(myColorSpace) Then
        Return False
      End If
      If COLORSPACE_COLOR.Equals(myColorSpace) Then
        Return True
      End If
      Return False
    End Get
  End Property

End Class


End Namespace
