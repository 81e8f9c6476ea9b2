Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' class CWidthHeightSize
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWidthHeightSize

        Private myWidth As String
        Private myHeight As String

        ''' <summary>
        ''' Property Width
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Width() As String
            Get
                Return myWidth
            End Get
            Set(ByVal value As String)
                myWidth = value
            End Set
        End Property

        ''' <summary>
        ''' Property Height
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Height() As String
            Get
                Return myHeight
            End Get
            Set(ByVal value As String)
                myHeight = value
            End Set
        End Property

        ''' <summary>
        ''' Empty rather than Nothing, so Equals can compare a fresh instance.
        ''' </summary>
        Public Sub New()
            myWidth = ""
            myHeight = ""
        End Sub

        Public Function Copy() As CWidthHeightSize
            Dim objNewInstance As New CWidthHeightSize
            With objNewInstance
                .Width = Me.Width
                .Height = Me.Height
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Text comparison, not numeric, so "210" and "210.0" are unequal. objInfo and both fields
        ''' must be non-null.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWidthHeightSize) As Boolean
            Dim objTarget As CWidthHeightSize = objInfo
            If Not Me.Width.Equals(objTarget.Width) Then
                Return False
            End If
            If Not Me.Height.Equals(objTarget.Height) Then
                Return False
            End If
            objTarget = Nothing
            Return True
        End Function
    End Class

End Namespace
