Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' mifare認証機能「認証IDカスタマイズ」設定クラス
    ''' </summary>
    Public Class CMifarePid
        ''' <summary>
        ''' There is no XmlType attribute, so the class name is the XML type name.
        ''' </summary>
        Private myMifareKey1 As String
        Private myMifareKey2 As String
        Private myBlockNo As String
        Private myKeyNo As String

        ''' <summary>
        ''' mifareKey(1st)
        ''' </summary>
        Public Property MifareKey1() As String
            Get
                Return Me.myMifareKey1
            End Get
            Set(ByVal Value As String)
                Me.myMifareKey1 = Value
            End Set
        End Property

        ''' <summary>
        ''' mifareKey(2nd)
        ''' </summary>
        Public Property MifareKey2() As String
            Get
                Return Me.myMifareKey2
            End Get
            Set(ByVal Value As String)
                Me.myMifareKey2 = Value
            End Set
        End Property

        ''' <summary>
        ''' ブロックNo.
        ''' </summary>
        Public Property BlockNo() As String
            Get
                Return Me.myBlockNo
            End Get
            Set(ByVal Value As String)
                Me.myBlockNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Key選択
        ''' </summary>
        Public Property KeyNo() As String
            Get
                Return Me.myKeyNo
            End Get
            Set(ByVal Value As String)
                Me.myKeyNo = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            Me.myMifareKey1 = ""
            Me.myMifareKey2 = ""
            ' BlockNo starts at "0" and KeyNo at "1". Neither value is range-checked here, and key
            ' length is not checked either.
            Me.myBlockNo = "0"
            Me.myKeyNo = "1"
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMifarePid

            '新しいオブジェクトの生成
            Dim sendObj As New CMifarePid

            With sendObj
                ' Strings are immutable, so plain assignment leaves the copy and this object
                ' independent for these fields.
                .MifareKey1 = Me.MifareKey1
                .MifareKey2 = Me.MifareKey2
                .BlockNo = Me.BlockNo
                .KeyNo = Me.KeyNo
            End With

            Return sendObj

        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True:すべてのプロパティの内容が同じ場合,False:異なるプロパティがある場合</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMifarePid) As Boolean
            ' objInfo and all four properties must not be Nothing. Comparison is case-sensitive,
            ' so key text that differs only in letter case counts as different.
            With objInfo
                If Not Me.MifareKey1.Equals(.MifareKey1) Then Return False
                If Not Me.MifareKey2.Equals(.MifareKey2) Then Return False
                If Not Me.BlockNo.Equals(.BlockNo) Then Return False
                If Not Me.KeyNo.Equals(.KeyNo) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
