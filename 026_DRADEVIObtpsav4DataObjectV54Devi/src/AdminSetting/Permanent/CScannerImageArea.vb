' Holds the scanner image-area options: three strings that default to empty and a nested AutoErase
' object. Copy and Equals handle them member by member.
Namespace AdminSetting.Permanent
  Public Class CScannerImageArea
    Property AutoOuterErase As String = ""
    Property AutoErase As Parameter.CAutoErase = New Parameter.CAutoErase
    Property RepeatAdjust As String = ""
    Property AdfOuterErase As String = ""
    Public Sub New()
    End Sub

    Public Function Copy() As CScannerImageArea
      Dim obj As New CScannerImageArea
      With obj
        .AutoOuterErase = Me.AutoOuterErase
        .AutoErase = Me.AutoErase.Copy()
        .RepeatAdjust = Me.RepeatAdjust
        .AdfOuterErase = Me.AdfOuterErase
      End With
      Return obj
    End Function

    ''' <summary>
    ''' Objects whose strings are all still at their empty defaults compare equal here. A Nothing
    ''' argument, or a string property on this side set to Nothing, throws NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
      With objInfo
        If Me.AutoOuterErase.Equals(.AutoOuterErase) = False Then Return False
        If Me.AutoErase.Equals(.AutoErase) = False Then Return False
        If Me.RepeatAdjust.Equals(.RepeatAdjust) = False Then Return False
        If Me.AdfOuterErase.Equals(.AdfOuterErase) = False Then Return False
      End With
      Return True
    End Function
  End Class
End Namespace
