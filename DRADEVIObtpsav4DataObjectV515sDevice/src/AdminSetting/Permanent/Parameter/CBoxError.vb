' Holds two box error handling settings, the over-four-digit box behaviour and the
' unregistered-box job behaviour, as strings that start empty. Copy transfers both values and
' Equals compares them ordinally, returning False at the first difference.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' BOXエラークラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CBoxError

        ''' <summary>4桁以上BOXの送信/受信</summary>
        Private myOver4Digit As String = ""

        ''' <summary>未登録BOXへのジョブ受信動作</summary>
        Private myUnregisteredBox As String = ""

        ''' <summary>4桁以上BOXの送信/受信</summary>
        Public Property Over4Digit() As String
            Get
                ' Returned unchanged; no list of allowed values applies here.
                Return myOver4Digit
            End Get
            Set(ByVal value As String)
                myOver4Digit = value
            End Set
        End Property

        ''' <summary>未登録BOXへのジョブ受信動作</summary>
        Public Property UnregisteredBox() As String
            Get
                Return myUnregisteredBox
            End Get
            Set(ByVal value As String)
                ' Equals dereferences this value, so Nothing must not be assigned.
                myUnregisteredBox = value
            End Set
        End Property


        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CBoxError
            ' Both values are immutable strings, so copying the references gives an independent
            ' instance.
            Dim objInstance As New CBoxError
            With objInstance
                .Over4Digit = Me.Over4Digit
                .UnregisteredBox = Me.UnregisteredBox
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 内容が等しいかをチェックする
        ''' </summary>
        ''' <param name="objInfo">対象</param>
        ''' <returns>
        '''   true  = 等しい
        '''   false = 等しくない
        ''' </returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxError) As Boolean
            ' objInfo must not be Nothing; Over4Digit is compared before UnregisteredBox.
            With objInfo
                If Me.Over4Digit.Equals(.Over4Digit) = False Then
                    Return False
                ElseIf Me.UnregisteredBox.Equals(.UnregisteredBox) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
