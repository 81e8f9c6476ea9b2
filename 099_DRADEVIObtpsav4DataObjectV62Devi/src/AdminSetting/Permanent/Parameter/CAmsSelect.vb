' Holds two text settings, Platen and Adf. Copy assigns both strings to a new instance, and a
' typed Equals compares Platen, then Adf, ordinally.
Namespace AdminSetting.Permanent.Parameter
    Public Class CAmsSelect

        Private myPlaten As String = ""
        Public Property Platen() As String
            Get
                Return Me.myPlaten
            End Get
            Set(ByVal Value As String)
                Me.myPlaten = Value
            End Set
        End Property

        Private myAdf As String = ""
        Public Property Adf() As String
            Get
                Return Me.myAdf
            End Get
            Set(ByVal Value As String)
                Me.myAdf = Value
            End Set
        End Property


#Region "コンストラクタ"
        Public Sub New()
            ' nothing.
        End Sub
#End Region

#Region "コピーメソッド"
        Public Function Copy() As CAmsSelect
            Dim objReturn As New CAmsSelect

            With objReturn

                .Platen = Me.Platen
                .Adf = Me.Adf

            End With

            Return objReturn
        End Function
#End Region


#Region "比較メソッド"
        ''' <summary>
        ''' A Nothing argument, or a member set to Nothing on this side, throws
        ''' NullReferenceException instead of returning False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAmsSelect) As Boolean

            With objInfo

                If Me.Platen.Equals(.Platen) = False Then Return False
                If Me.Adf.Equals(.Adf) = False Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
