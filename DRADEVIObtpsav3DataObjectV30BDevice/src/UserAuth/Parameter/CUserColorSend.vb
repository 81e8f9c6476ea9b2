' Holds a single send permission flag as a string that starts as "False", so XmlSerializer writes
' it as text. IsSend is excluded from XML and converts between that string and a Boolean. Copy and
' Equals work directly on the string value, and SetDefault puts it back to the "False" it starts
' with.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' ﾊﾟｽﾜｰﾄﾞ機能(カラートラックの送信)
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CUserColorSend
        '----------------------------------------------------------------------
        ' Member
        '----------------------------------------------------------------------
        ''' <summary>送信可否</summary>
        Private mySend As String = "False"

        '----------------------------------------------------------------------
        ' Property
        '----------------------------------------------------------------------
        Public Property Send() As String
            Get
                Return Me.mySend
            End Get
            Set(ByVal value As String)
                Me.mySend = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------
        ' Method
        '--------------------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CUserColorSend
            Dim ret As New CUserColorSend
            With ret
                .Send = Me.Send
            End With
            Return ret
        End Function
        ''' <summary>
        ''' オブジェクトのコンテンツが同一かどうか比較します。
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserColorSend) As Boolean
            With objInfo
                ' This is a case-sensitive string comparison, so "true" and "True" differ here
                ' even though IsSend reads both as True.
                If Not Me.Send.Equals(.Send) Then Return False  '送信可否
            End With
            Return True
        End Function
        ''' <summary>
        ''' デフォルト値を設定します。
        ''' </summary>
        Public Sub SetDefault()
            ' The Boolean False is converted implicitly to the String field, which stores "False",
            ' the same as the field's initial value.
            Me.mySend = False           '送信可否
        End Sub

        '----------------------------------------------------------------------
        ' Property
        '----------------------------------------------------------------------
        ''' <summary>送信可否</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and it also accepts numeric
                ' text, where any nonzero number gives True.
                Return CBool(Me.mySend)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is converted implicitly to "True" or "False", the same spellings
                ' CBool reads back in the getter.
                Me.mySend = value
            End Set
        End Property
    End Class
End Namespace
