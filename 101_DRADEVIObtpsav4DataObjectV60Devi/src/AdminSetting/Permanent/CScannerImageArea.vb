' Holds the scanner image-area settings: three string options that start empty and one nested
' AutoErase object. Copy duplicates the nested object through its own Copy and assigns the
' strings, and Equals compares the same four members, returning False at the first difference.
Namespace AdminSetting.Permanent
    Public Class CScannerImageArea
        Private myAutoOuterErase As String = ""
        Private myAutoErase As New Parameter.CAutoErase
        Private myRepeatAdjust As String = ""
        Private myAdfOuterErase As String = ""

        Public Property AutoOuterErase() As String
            Get
                Return myAutoOuterErase
            End Get
            Set(ByVal Value As String)
                myAutoOuterErase = Value
            End Set
        End Property

        Public Property AutoErase() As Parameter.CAutoErase
            Get
                Return myAutoErase
            End Get
            Set(ByVal Value As Parameter.CAutoErase)
                myAutoErase = Value
            End Set
        End Property

        Public Property RepeatAdjust() As String
            Get
                Return myRepeatAdjust
            End Get
            Set(ByVal Value As String)
                myRepeatAdjust = Value
            End Set
        End Property

        Public Property AdfOuterErase() As String
            Get
                Return myAdfOuterErase
            End Get
            Set(ByVal Value As String)
                myAdfOuterErase = Value
            End Set
        End Property

        Public Function Copy() As CScannerImageArea
            Dim objInfo As New CScannerImageArea
            With objInfo
                .AutoOuterErase = Me.AutoOuterErase
                .AutoErase = Me.AutoErase.Copy
                .RepeatAdjust = Me.RepeatAdjust
                .AdfOuterErase = Me.AdfOuterErase
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' String members compare ordinally. Because they default to empty rather than Nothing, two
        ''' fresh instances compare equal whenever CAutoErase.Equals agrees. A string member set to
        ''' Nothing, or a Nothing argument, makes this call raise NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            With objInfo
                If Not Me.AutoOuterErase.Equals(.AutoOuterErase) Then Return False
                If Not Me.AutoErase.Equals(.AutoErase) Then Return False
                If Not Me.RepeatAdjust.Equals(.RepeatAdjust) Then Return False
                If Not Me.AdfOuterErase.Equals(.AdfOuterErase) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
