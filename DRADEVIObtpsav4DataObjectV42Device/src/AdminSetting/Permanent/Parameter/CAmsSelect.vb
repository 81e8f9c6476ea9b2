' Holds two string settings, Platen and Adf, which the constructor sets to empty strings. Copy
' returns a new object with the same two values, and Equals compares them ordinally, Platen first,
' returning False at the first mismatch.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 【AMSセレクト利用オブジェクト】
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAmsSelect
        Private myPlaten As String
        Private myAdf As String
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
        ''' Both fields start as "" instead of Nothing, so Equals can call Platen.Equals and
        ''' Adf.Equals on a freshly built object.
        ''' </summary>
        Public Sub New()
            myPlaten = ""
            myAdf = ""
        End Sub
        Public Function Copy() As CAmsSelect
            Dim newobjInfo As New CAmsSelect

            With newobjInfo
                .Platen = Platen
                .Adf = Adf
            End With

            Return newobjInfo
        End Function

        Public Function Equals(ByVal objInfo As CAmsSelect) As Boolean

            With objInfo
                If Not Platen.Equals(.Platen) Then Return False
                If Not Adf.Equals(.Adf) Then Return False
            End With
            Return True

        End Function

    End Class
End Namespace
