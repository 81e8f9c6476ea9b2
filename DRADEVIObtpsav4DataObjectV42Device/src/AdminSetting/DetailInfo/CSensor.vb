' Stores a sensor's color space as a string and derives IsColor from it. The constructor sets
' "FullColor", so a new sensor counts as color until another value is assigned. Copy starts from
' that default and then overwrites it with this instance's value.
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' センサー情報
    ''' </summary>
    Public Class CSensor

        '''<summary>《Fax》：FaxスキャンCCDカラー・白黒</summary>
        Private Const COLORSPACE_COLOR As String = "FullColor"

        Private myColorSpace As String

        Public Property ColorSpace() As String
            Get
                Return myColorSpace
            End Get
            Set(ByVal value As String)
                myColorSpace = value
            End Set
        End Property


        Public Sub New()

            myColorSpace = COLORSPACE_COLOR
        End Sub

        ''' <summary>
        ''' データのコピーをするメソッド
        ''' </summary>
        Public Function Copy() As CSensor
            Dim obj As New CSensor()
            With obj
                .ColorSpace = ColorSpace
            End With
            Return obj
        End Function
        ''' <summary>
        ''' オブジェクトの比較を行うメソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSensor) As Boolean
            With objInfo
                ' Strings are compared ordinally and case-sensitively here. The comparison throws
                ' when objInfo or this instance's ColorSpace is Nothing, which the setter permits.
                If ColorSpace.Equals(.ColorSpace) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' カラー対応かを返す
        ''' </summary>
        Public ReadOnly Property IsColor() As Boolean
            Get
                'データが無い場合はFalseを返す
                If myColorSpace Is Nothing OrElse "".Equals(myColorSpace) Then
                    Return False
                ElseIf COLORSPACE_COLOR.Equals(myColorSpace) Then
                    ' Only the exact, case-sensitive "FullColor" yields True, so "fullcolor" or
                    ' "Gray" yield False.
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

    End Class
End Namespace
