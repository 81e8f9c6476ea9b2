' Describes a device scanner by a single ColorSpace string, which starts as "FullColor". IsColor
' turns that string into a flag, and Copy and Equals copy and compare it.
Namespace AdminSetting.DetailInfo
    ''' <summary>機器が保有するスキャナーに対応するクラス</summary>
    Public Class CSensor

        Const COLORSPACE_COLOR As String = "FullColor"

        Private myColorSpace As String = COLORSPACE_COLOR
        ''' <summary>カラーの有効性</summary>
        ''' <value>[String] カラーの配色</value>
        ''' <returns>[String] カラーの配色</returns>
        ''' <remarks>
        ''' FullColor:カラースキャナ
        ''' その他:モノクロスキャナ
        ''' </remarks>
        Public Property ColorSpace() As String
            Get
                Return myColorSpace
            End Get
            Set(ByVal Value As String)
                myColorSpace = Value
            End Set
        End Property

        Public Function Copy() As CSensor

            Dim instance As New CSensor

            With instance
                .ColorSpace = Me.ColorSpace
            End With

            Return instance
        End Function

        ''' <summary>
        ''' objInfo and this instance's ColorSpace must be non-Nothing; the comparison is ordinal
        ''' and case-sensitive.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSensor) As Boolean
            With objInfo
                If (Me.ColorSpace.Equals(.ColorSpace) = False) Then
                    Return False
                End If
            End With

            Return True
        End Function

        Public ReadOnly Property IsColor() As Boolean
            Get
                ' Nothing and an empty string are both treated as a monochrome scanner.
                If (myColorSpace Is Nothing OrElse _
                     "".Equals(myColorSpace) = True) Then
                    Return False
                End If

                ' Only the exact, case-sensitive text FullColor counts as color: a new instance
                ' gives True, while "fullcolor" or "Mono" gives False.
                If (COLORSPACE_COLOR.Equals(myColorSpace) = True) Then
                    Return True
                End If

                Return False

            End Get
        End Property

    End Class
End Namespace
