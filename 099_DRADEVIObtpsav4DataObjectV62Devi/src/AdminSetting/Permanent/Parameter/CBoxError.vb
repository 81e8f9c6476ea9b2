' Holds two text settings for a box number that can't be used: one for a number with too many
' digits and one for an unregistered box. Copy assigns both to a new instance, and Equals compares
' them ordinally in that order.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 登録できないBOX指定時の設定
    ''' </summary>
    Public Class CBoxError

        Private myOver4Digit As String = ""
        ''' <summary>
        ''' ＢＯＸ番号が３桁を超えた時の処理
        ''' </summary>
        Public Property Over4Digit() As String
            Get
                Return Me.myOver4Digit
            End Get
            Set(ByVal Value As String)
                Me.myOver4Digit = Value
            End Set
        End Property

        Private myUnregisteredBox As String = ""
        ''' <summary>
        ''' 未登録のBOX番号にデータを送信した時の処理
        ''' </summary>
        Public Property UnregisteredBox() As String
            Get
                Return Me.myUnregisteredBox
            End Get
            Set(ByVal Value As String)
                Me.myUnregisteredBox = Value
            End Set
        End Property

        Public Function Copy() As CBoxError
            Dim objReturn As New CBoxError

            With objReturn

                .Over4Digit = Me.Over4Digit
                .UnregisteredBox = Me.UnregisteredBox

            End With

            Return objReturn
        End Function

        ''' <summary>
        ''' A Nothing argument, or a Nothing member on this side, throws NullReferenceException
        ''' instead of returning False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBoxError) As Boolean

            With objInfo

                If Me.Over4Digit.Equals(.Over4Digit) = False Then Return False
                If Me.UnregisteredBox.Equals(.UnregisteredBox) = False Then Return False

            End With

            Return True
        End Function
    End Class
End Namespace
