' Keeps a sensor's color space as text. IsColor is True only when that text is exactly
' "FullColor", which is also the default for new instances.
Namespace AdminSetting.DetailInfo

    Public Class CSensor

        ''' <summary>
        ''' This exact text serves both as the constructor's default and as the value IsColor tests
        ''' for.
        ''' </summary>
        Private Const COLORSPACE_COLOR As String = "FullColor"

        Private myColorSpace As String

        Public Property ColorSpace() As String
            Get
                Return myColorSpace
            End Get
            Set(ByVal Value As String)
                myColorSpace = Value
            End Set
        End Property

        ''' <summary>
        ''' Because of this default, IsColor is True on a new sensor until ColorSpace is changed.
        ''' </summary>
        Public Sub New()
            myColorSpace = COLORSPACE_COLOR
        End Sub

        Public Function Copy() As CSensor
            Dim clonedColor As New CSensor
            clonedColor.ColorSpace = ColorSpace
            Copy = clonedColor
        End Function

        ''' <summary>
        ''' The comparison is ordinal. It throws if this ColorSpace is Nothing, and returns False
        ''' when only objInfo's is Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSensor) As Boolean
            If Not ColorSpace.Equals(objInfo.ColorSpace) Then
                Return False
            End If
            Return True
        End Function

        Public ReadOnly Property IsColor() As Boolean
            Get
                ' Nothing or "" yields False. The Nothing check also shields the comparison that
                ' follows.
                If myColorSpace Is Nothing = True OrElse myColorSpace.Equals("") = True Then
                    Return False
                End If
                ' The match is case-sensitive, so "fullcolor" yields False.
                If COLORSPACE_COLOR.Equals(myColorSpace) = True Then
                    Return True
                End If
                Return False
            End Get
        End Property

    End Class

End Namespace
