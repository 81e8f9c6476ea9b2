Namespace AdminSetting.Permanent.Parameter

''' <summary>
''' AMS Select on BT_Marine
''' </summary>
Public Class CAmsSelect
    ''' <summary>
    ''' Both fields start empty and are stored as given, without validation.
    ''' </summary>
    Private myPlaten As String = ""
    Private myAdf As String = ""

    Public Property Platen() As String
        Get
            Return myPlaten
        End Get
        Set(ByVal Value As String)
            myPlaten = Value
        End Set
    End Property

    Public Property Adf() As String
        Get
            Return myAdf
        End Get
        Set(ByVal Value As String)
            myAdf = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of CAmsSelect to Other instance
    ''' </summary>
    ''' <returns>Other instance</returns>
    Public Function Copy() As CAmsSelect
        Dim Other As CAmsSelect = New CAmsSelect
        With Other
            .Platen = Me.Platen
            .Adf = Me.Adf
        End With
        Return Other
    End Function

    ''' <summary>
    ''' Compare this instance with other instance of CAmsSelect 
    ''' </summary>
    ''' <returns>TRUE/FALSE</returns>
    Public Overloads Function Equals(ByVal objInfo As CAmsSelect) As Boolean
        ' Each field is an ordinal, case-sensitive string comparison. A Nothing argument, or a
        ' Nothing field on this side, throws NullReferenceException.
        With objInfo
            If Not Me.Platen.Equals(.Platen) Then Return False
            If Not Me.Adf.Equals(.Adf) Then Return False
        End With
        Return True
    End Function

End Class
End Namespace
