Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Manual Media Select Info.
    ''' </summary>
    Public Class CAmsSelect

        ''' <summary>
        ''' Whether enable automatic Media selection for Platen.
        ''' </summary>
        Private myPlaten As String = ""

        ''' <summary>
        ''' Whether enable automatic Media selection for ADF.
        ''' </summary>
        Private myAdf As String = ""

        ''' <summary>
        ''' Whether enable automatic Media selection for Platen.
        ''' </summary>
        Public Property Platen() As String
            Get
                Return Me.myPlaten
            End Get
            Set(ByVal value As String)
                Me.myPlaten = value
            End Set
        End Property

        ''' <summary>
        ''' Whether enable automatic Media selection for ADF.
        ''' </summary>
        Public Property Adf() As String
            Get
                Return Me.myAdf
            End Get
            Set(ByVal value As String)
                Me.myAdf = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy Manual Media Select Info.
        ''' </summary>
        ''' <returns>New instance which contains all info.</returns>
        Public Function Copy() As CAmsSelect
            ' Both fields are strings, so plain assignment gives a copy that cannot be changed
            ' through this instance.
            Dim objNewInstance As New CAmsSelect

            With objNewInstance
                .Platen = Me.Platen
                .Adf = Me.Adf
            End With

            Return objNewInstance
        End Function

        ''' <summary>
        ''' Equal Manual Media Select Info.
        ''' </summary>
        ''' <param name="objInfo">instance which want to compare.</param>
        Public Shadows Function Equals(ByVal objInfo As CAmsSelect) As Boolean
            ' Both fields default to empty text, so two new instances compare equal. A Nothing
            ' argument, or a Nothing field on this instance, throws NullReferenceException.
            With objInfo
                If Not Me.Platen.Equals(.Platen) Then
                    Return False
                End If
                If Not Me.Adf.Equals(.Adf) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

End Namespace
