' Pairs a width and a height held as strings that start empty. Copy builds a separate instance,
' and Equals compares width, then height. The strings are never parsed here, so their meaning
' belongs to the callers.
Namespace AdminSetting.Permanent.Parameter

    '*****************************************************************************
    '*　機能：Width/HeightSize情報を一まとめにした構造体
    '*****************************************************************************
    Public Class CWidthHeightSize

        '----------------------------------------------
        ' Width
        '----------------------------------------------
        Private myWidth As String = ""

        ''' <summary>
        ''' Returned and stored unchanged. The empty-string start avoids Nothing in Equals on a new
        ''' object.
        ''' </summary>
        Public Property Width() As String
            Get
                Return myWidth
            End Get
            Set(ByVal Value As String)
                myWidth = Value
            End Set
        End Property

        '----------------------------------------------
        ' Height
        '----------------------------------------------
        Private myHeight As String = ""

        ''' <summary>
        ''' Height works like Width.
        ''' </summary>
        Public Property Height() As String
            Get
                Return myHeight
            End Get
            Set(ByVal Value As String)
                myHeight = Value
            End Set
        End Property

        '----------------------------------------------
        ' Constructor
        ' Create a new instance
        '----------------------------------------------
        Public Sub New()
            ' BodyAction:
            ' This constructor currently does nothing.

        End Sub


        '****************************************************************************
        '*　機能：オブジェクトのコピーを作成するメソッド
        '*　引数：なし
        '*　戻値：複製されたオブジェクト
        '****************************************************************************
        Public Function Copy() As CWidthHeightSize

            ' CopyTo a new instance 
            Dim instance As New CWidthHeightSize

            ' Assignment is a full copy, because both fields are immutable strings.
            With instance
                ' copy from this
                .Width = Width
                .Height = Height
            End With

            ' Return
            Return instance

        End Function

        '****************************************************************************
        '*　機能：オブジェクトの等価演算を行うメソッド
        '*　引数：比較するオブジェクト
        '*　戻値：TRUE, FALSE
        '****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CWidthHeightSize) As Boolean

            ' check
            With objInfo
                ' Width
                If Not (Me.Width.Equals(.Width)) Then
                    ' Ordinal, case-sensitive: "100" is not equal to "0100". The argument must not
                    ' be Nothing, since its Width is read directly.
                    Return False
                End If

                ' Height
                If Not (Me.Height.Equals(.Height)) Then
                    Return False
                End If
            End With

            ' Width and height both matched.
            Return True
        End Function

    End Class 'CWidthHeightSize

End Namespace
