' Holds two text settings, Over4Digit and UnregisteredBox, both starting as String.Empty, with
' Copy assigning them to a new instance and Equals comparing them ordinally.
Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' ボックスエラー時の動作設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CBoxError
        ''' <summary>
        ''' 4桁超過時の動作設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myOver4Digit As String = String.Empty

        ''' <summary>
        ''' 未登録ボックスの時の動作設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myUnregisteredBox As String = String.Empty
        ''' <summary>
        ''' 4桁超過時の動作設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Over4Digit() As String
            Get
                Return myOver4Digit
            End Get
            Set(ByVal Value As String)
                myOver4Digit = Value
            End Set
        End Property
        ''' <summary>
        ''' 未登録ボックス時の動作設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property UnregisteredBox() As String
            Get
                Return myUnregisteredBox
            End Get
            Set(ByVal Value As String)
                myUnregisteredBox = Value
            End Set
        End Property

        Public Function Copy() As CBoxError
            Dim objCopy As CBoxError

            objCopy = New CBoxError

            With objCopy
                .Over4Digit = Me.Over4Digit
                .UnregisteredBox = Me.UnregisteredBox
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CBoxError) As Boolean
            With objInfo
                ' String.Equals is ordinal, so values that differ only in case or surrounding
                ' spaces are unequal, and the first mismatch returns False; a Nothing objInfo
                ' throws NullReferenceException.
                If Not Me.Over4Digit.Equals(.Over4Digit) Then Return False
                If Not Me.UnregisteredBox.Equals(.UnregisteredBox) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
