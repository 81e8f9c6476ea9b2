' Holds a sensor's color space string, with Copy and Equals over it and IsColor deriving a flag
' from it. The value defaults to FullColor, so a new sensor reports color until it is changed.
Namespace AdminSetting.DetailInfo
    Public Class CSensor
        'Copy Functions
        Private Const COLORSPACE_COLOR As String = "FullColor"

        Private myColorSpace As String = COLORSPACE_COLOR
        Public Property ColorSpace() As String
            Get
                Return Me.myColorSpace
            End Get
            Set(ByVal value As String)
                Me.myColorSpace = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As CSensor
            Dim objCopy As New CSensor
            With objCopy
                .ColorSpace = Me.ColorSpace
            End With
            Return objCopy
        End Function

        Public Function Equals(ByVal objInfo As CSensor) As Boolean
            With objInfo
                If Not Me.ColorSpace.Equals(.ColorSpace) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Returns True only for exactly "FullColor" under ordinal, case-sensitive comparison.
        ''' Nothing and empty return False first, and "".Equals is called on the literal so a
        ''' Nothing field is never dereferenced. For example, "fullcolor" returns False.
        ''' </summary>
        Public ReadOnly Property IsColor() As Boolean
            Get
                If Me.myColorSpace Is Nothing OrElse "".Equals(Me.myColorSpace) Then
                    Return False
                ElseIf COLORSPACE_COLOR.Equals(Me.myColorSpace) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
       
    End Class
End Namespace
