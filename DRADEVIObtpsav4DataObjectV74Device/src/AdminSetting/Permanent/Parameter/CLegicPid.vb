Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' LEGIC認証機能「認証IDカスタマイズ」設定クラス
    ''' </summary>
    Public Class CLegicPid
        ''' <summary>
        ''' There is no XmlType attribute, so XmlSerializer uses the class name as the type name and
        ''' a class rename changes the stored XML.
        ''' </summary>
        Private myIdStamp As String
        Private myPidLength As String

        ''' <summary>
        ''' ID Stamp
        ''' </summary>
        Public Property IdStamp() As String
            Get
                Return Me.myIdStamp
            End Get
            Set(ByVal Value As String)
                Me.myIdStamp = Value
            End Set
        End Property

        ''' <summary>
        ''' ID Stamp以降のID長
        ''' </summary>
        Public Property PidLength() As String
            Get
                Return Me.myPidLength
            End Get
            Set(ByVal Value As String)
                Me.myPidLength = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            Me.myIdStamp = ""
            ' PidLength starts at "1" and IdStamp starts empty. Both are plain text, and nothing
            ' here checks that PidLength is numeric.
            Me.myPidLength = "1"
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLegicPid

            '新しいオブジェクトの生成
            Dim sendObj As New CLegicPid

            With sendObj

                .IdStamp = Me.IdStamp
                .PidLength = Me.PidLength

            End With

            Return sendObj

        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True:すべてのプロパティの内容が同じ場合,False:異なるプロパティがある場合</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CLegicPid) As Boolean

            ' objInfo and both properties must not be Nothing. Comparison is case-sensitive.
            With objInfo

                If Not Me.IdStamp.Equals(.IdStamp) Then Return False
                If Not Me.PidLength.Equals(.PidLength) Then Return False

            End With

            Return True

        End Function

    End Class
End Namespace
