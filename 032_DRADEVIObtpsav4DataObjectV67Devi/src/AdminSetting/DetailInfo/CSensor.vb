' Stores a sensor's color space as a string that defaults to FullColor, with Copy and Equals over
' that single value and IsColor reporting whether it is exactly FullColor.
Namespace AdminSetting.DetailInfo
    Public Class CSensor
        Private Const COLORSPACE_COLOR As String = "FullColor"
        Private myColorSpace As String = COLORSPACE_COLOR

        Public Property ColorSpace() As String
            Get
                Return myColorSpace
            End Get
            Set(ByVal value As String)
                myColorSpace = value
            End Set
        End Property

        Public Function Copy() As CSensor
            Dim objInfo As New CSensor
            objInfo.ColorSpace = Me.ColorSpace
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CSensor) As Boolean

            If Not ColorSpace.Equals(objInfo.ColorSpace) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Returns False for Nothing or an empty string and True only for an ordinal,
        ''' case-sensitive match with FullColor. Any other value, such as fullcolor, gives False.
        ''' </summary>
        Public ReadOnly Property IsColor() As Boolean
            Get
                If myColorSpace Is Nothing OrElse "".Equals(myColorSpace) Then
                    Return False
                End If
                If COLORSPACE_COLOR.Equals(myColorSpace) Then
                    Return True
                End If
                Return False
            End Get
        End Property
    End Class

End Namespace
