' Holds scanner image-area options: three text codes, AutoOuterErase, RepeatAdjust and
' AdfOuterErase, plus an AutoErase object. New sets the three codes to empty strings and creates
' the AutoErase object, so Copy and Equals can call methods on every member of a fresh instance.
Namespace AdminSetting.Permanent
    Public Class CScannerImageArea
        Private myAutoOuterErase As String
        Private myAutoErase As Parameter.CAutoErase
        Private myRepeatAdjust As String
        Private myAdfOuterErase As String

        Public Property AutoOuterErase() As String
            Get
                Return Me.myAutoOuterErase
            End Get
            Set(ByVal Value As String)
                Me.myAutoOuterErase = Value
            End Set
        End Property

        Public Property AutoErase() As Parameter.CAutoErase
            Get
                Return Me.myAutoErase
            End Get
            Set(ByVal Value As Parameter.CAutoErase)
                Me.myAutoErase = Value
            End Set
        End Property

        Public Property RepeatAdjust() As String
            Get
                Return Me.myRepeatAdjust
            End Get
            Set(ByVal Value As String)
                Me.myRepeatAdjust = Value
            End Set
        End Property

        Public Property AdfOuterErase() As String
            Get
                Return Me.myAdfOuterErase
            End Get
            Set(ByVal Value As String)
                Me.myAdfOuterErase = Value
            End Set
        End Property

        Public Sub New()
            ' An empty string rather than Nothing, so the String.Equals calls in Equals do not
            ' fail on a new instance. Two new instances compare equal because "" equals "".
            myAutoOuterErase = ""
            myAutoErase = New Parameter.CAutoErase
            myRepeatAdjust = ""
            myAdfOuterErase = ""
        End Sub

        Public Function Copy() As CScannerImageArea
            Dim ret As New CScannerImageArea
            With ret
                .AutoOuterErase = Me.AutoOuterErase
                ' Only AutoErase is an object, and it goes through its own Copy; the three strings
                ' are immutable and are assigned directly.
                .AutoErase = Me.AutoErase.Copy
                .RepeatAdjust = Me.RepeatAdjust
                .AdfOuterErase = Me.AdfOuterErase
            End With
            Return ret
        End Function

        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            With objInfo
                ' This is an ordinal, case-sensitive comparison. A value set to Nothing on this
                ' side raises NullReferenceException rather than returning False.
                If Me.AutoOuterErase.Equals(.AutoOuterErase) = False Then Return False
                If Me.AutoErase.Equals(.AutoErase) = False Then Return False
                If Me.RepeatAdjust.Equals(.RepeatAdjust) = False Then Return False
                If Me.AdfOuterErase.Equals(.AdfOuterErase) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
