' Holds two text settings, Platen and Adf, with Copy assigning both to a new instance and Equals
' comparing them ordinally.
Namespace AdminSetting.Permanent.Parameter
    Public Class CAmsSelect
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

        Public Function Copy() As CAmsSelect
            Dim objCopy As CAmsSelect

            objCopy = New CAmsSelect

            With objCopy
                .Platen = Me.Platen
                .Adf = Me.Adf
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CAmsSelect) As Boolean
            With objInfo
                ' Equals is called on this object's Platen, so a Nothing Platen here throws
                ' NullReferenceException, while a Nothing Platen on objInfo just yields False.
                If Not Me.Platen.Equals(.Platen) Then Return False
                If Not Me.Adf.Equals(.Adf) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
