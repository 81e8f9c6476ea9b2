' Holds two strings, Platen and Adf, both starting empty; Copy creates a new instance with the
' same values and the typed Equals compares them.
Namespace AdminSetting.Permanent.Parameter
    Public Class CAmsSelect
        Private myPlaten As String = ""
        Private myAdf As String = ""

        Public Property Platen() As String
            Get
                Return myPlaten
            End Get
            Set(ByVal value As String)
                myPlaten = value
            End Set
        End Property

        Public Property Adf() As String
            Get
                Return myAdf
            End Get
            Set(ByVal value As String)
                myAdf = value
            End Set
        End Property

        Public Function Copy() As CAmsSelect
            Dim objAmsSelect As New CAmsSelect

            With objAmsSelect
                .Platen = Platen
                .Adf = Adf
            End With

            Return objAmsSelect
        End Function

        ''' <summary>
        ''' Uses ordinal, case-sensitive String.Equals on Platen then Adf and returns False at the
        ''' first mismatch. A Nothing argument, or a Nothing Platen or Adf on this instance, throws
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAmsSelect) As Boolean
            With objInfo
                If Me.Platen.Equals(.Platen) = False Then
                    Return False
                End If
                If Me.Adf.Equals(.Adf) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
