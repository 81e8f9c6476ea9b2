' Holds persistent scanner image-area options: three free-form strings and one nested auto-erase
' object. Copy clones the nested object through its own Copy and assigns the strings, and Equals
' compares all four members in the same order.
Namespace AdminSetting.Permanent

    Public Class CScannerImageArea

        ''' <summary>
        ''' All three string options start empty, and no constants restrict them. Two fresh
        ''' instances compare equal on these members because "" equals "".
        ''' </summary>
        Private myAutoOuterErase As String = ""
        Public Property AutoOuterErase() As String
            Get
                Return Me.myAutoOuterErase
            End Get
            Set(ByVal value As String)
                Me.myAutoOuterErase = value
            End Set
        End Property

        ''' <summary>
        ''' Created up front, so Copy and Equals can call into it without a Nothing check.
        ''' </summary>
        Private myAutoErase As New Parameter.CAutoErase
        Public Property AutoErase() As Parameter.CAutoErase
            Get
                Return Me.myAutoErase
            End Get
            Set(ByVal value As Parameter.CAutoErase)
                Me.myAutoErase = value
            End Set
        End Property

        Private myRepeatAdjust As String = ""
        Public Property RepeatAdjust() As String
            Get
                Return Me.myRepeatAdjust
            End Get
            Set(ByVal value As String)
                Me.myRepeatAdjust = value
            End Set
        End Property

        Private myAdfOuterErase As String = ""
        Public Property AdfOuterErase() As String
            Get
                Return Me.myAdfOuterErase
            End Get
            Set(ByVal value As String)
                Me.myAdfOuterErase = value
            End Set
        End Property

        '⑩add↓ zz対応
        Public Function Copy() As CScannerImageArea
            ' Strings are shared safely because they are immutable. Only AutoErase is cloned
            ' through its own Copy.
            Dim obj As New CScannerImageArea
            With obj
                .AutoOuterErase = Me.AutoOuterErase
                .AutoErase = Me.AutoErase.Copy
                .RepeatAdjust = Me.RepeatAdjust
                .AdfOuterErase = Me.AdfOuterErase
            End With
            Return obj
        End Function
        '⑩add↑ 

        '⑭add↓ zz対応
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            ' objInfo must not be Nothing. Strings compare ordinally and case-sensitively, and a
            ' Nothing string on this side throws.
            With objInfo
                If Not Me.AutoOuterErase.Equals(.AutoOuterErase) Then Return False
                If Not Me.AutoErase.Equals(.AutoErase) Then Return False
                If Not Me.RepeatAdjust.Equals(.RepeatAdjust) Then Return False
                If Not Me.AdfOuterErase.Equals(.AdfOuterErase) Then Return False
            End With
            Return True
        End Function
        '⑭add↑ 

    End Class

End Namespace
