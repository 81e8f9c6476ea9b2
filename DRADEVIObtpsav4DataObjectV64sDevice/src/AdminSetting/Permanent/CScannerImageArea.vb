' Holds the scanner image-area options: three free-form strings and an auto-erase child object,
' with a deep Copy and a member-wise Equals over all four.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CScannerImageArea

        Private myAutoOuterErase As String            'รับ/เก็บ ข้อมูลของ Auto Outer Erase
        Private myAutoErase As CAutoErase
        Private myRepeatAdjust As String
        Private myAdfOuterErase As String            'รับ/เก็บ ข้อมูลของ Adf Outer Erase

        Public Property AutoOuterErase() As String
            Get
                Return myAutoOuterErase
            End Get
            Set(ByVal value As String)
                myAutoOuterErase = value
            End Set
        End Property

        Public Property AutoErase() As CAutoErase
            Get
                Return Me.myAutoErase
            End Get
            Set(ByVal value As CAutoErase)
                Me.myAutoErase = value
            End Set
        End Property

        Public Property RepeatAdjust() As String
            Get
                Return myRepeatAdjust
            End Get
            Set(ByVal value As String)
                myRepeatAdjust = value
            End Set
        End Property

        Public Property AdfOuterErase() As String
            Get
                Return myAdfOuterErase
            End Get
            Set(ByVal value As String)
                myAdfOuterErase = value
            End Set
        End Property

        ''' <summary>
        ''' Starts the strings as empty text rather than Nothing so that Equals can call
        ''' String.Equals on them. The child gets a fresh CAutoErase.
        ''' </summary>
        Public Sub New()

            myAutoOuterErase = ""
            myAutoErase = New CAutoErase()
            myRepeatAdjust = ""
            myAdfOuterErase = ""
        End Sub

        Public Function Copy() As CScannerImageArea
            Dim info As New CScannerImageArea
            ' AutoErase is duplicated through its own Copy, so the copy does not share it. The
            ' strings are assigned directly as immutable values.
            With info
                .AutoOuterErase = myAutoOuterErase
                .AutoErase = myAutoErase.Copy()
                .RepeatAdjust = myRepeatAdjust
                .AdfOuterErase = myAdfOuterErase
            End With
            Return info
        End Function

        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean

            ' Stops at the first difference. objInfo and this instance's fields must be
            ' non-Nothing, and string comparison is ordinal and case-sensitive.
            With objInfo
                If myAutoOuterErase.Equals(.AutoOuterErase) = False Then Return False
                If myAutoErase.Equals(.AutoErase) = False Then Return False
                If myRepeatAdjust.Equals(.RepeatAdjust) = False Then Return False
                If myAdfOuterErase.Equals(.AdfOuterErase) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
