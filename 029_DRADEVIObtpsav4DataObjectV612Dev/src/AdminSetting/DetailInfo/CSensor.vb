' Holds one color-space string, defaulting to FullColor, and derives IsColor from it; Copy and
' Equals cover only that string.
Namespace AdminSetting.DetailInfo
Public Class CSensor

#Region " Constants "

    Private Const COLORSPACE_COLOR As String = "FullColor"

#End Region

#Region " Constructors "

    ''' <summary>
    ''' A public parameterless constructor used by Copy; it leaves ColorSpace at FullColor.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region " Properties "

    Private myColorSpace As String = COLORSPACE_COLOR
    Public Property ColorSpace() As String
        Get
            Return Me.myColorSpace
        End Get
        Set(ByVal value As String)
            Me.myColorSpace = value
        End Set
    End Property

#End Region

#Region " Methods "

    Public Function Copy() As CSensor
        Dim objInfo As New CSensor()

        objInfo.ColorSpace = Me.ColorSpace

        Return objInfo
    End Function

    ''' <summary>
    ''' This instance's ColorSpace must not be Nothing here, unlike in IsColor, which handles
    ''' Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CSensor) As Boolean

        If Not Me.ColorSpace.Equals(objInfo.ColorSpace) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' カラー機の場合：True
    ''' モノクロの場合：false
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsColor() As Boolean
        Get
            If Me.myColorSpace Is Nothing OrElse "".Equals(Me.myColorSpace) Then
                'カラーモード定義がない場合はモノクロとして返す
                Return False
            End If

            ' Only an exact, case-sensitive FullColor counts as color. For example, fullcolor and
            ' Mono both return False.
            If COLORSPACE_COLOR.Equals(Me.myColorSpace) Then
                Return True
            End If

            Return False
        End Get
    End Property

#End Region

End Class
End Namespace
