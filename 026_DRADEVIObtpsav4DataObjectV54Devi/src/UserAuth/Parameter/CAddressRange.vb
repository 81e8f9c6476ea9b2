' Holds one IP address range of the fax-send address restriction setting as an order index plus
' start and end address strings, serialized as type AddressRange in the CommonMode XML namespace.
' Copy and Equals cover all three strings; ClearRange and IsInit act only on the two addresses and
' never touch Index. New instances start with empty addresses while ClearRange writes
' INITIAL_RANGE, and IsInit treats both as the unset state, so a caller can check for an untouched
' range without caring how it was reset.
Namespace UserAuth.Parameter
    ''「ファクス送信時のアドレスの制限」設定のIPアドレス範囲を管理するクラス
    ''' <summary>
    ''' 「ファクス送信時のアドレスの制限」設定のIPアドレス範囲を管理するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="CommonMode", TypeName:="AddressRange")> _
    Public Class CAddressRange
        ''' <summary>「ファクス送信時のアドレスの制限」設定のIPアドレス範囲の順序番号を表す変数</summary>
        Private myIndex As String = ""
        ''' <summary>「ファクス送信時のアドレスの制限」設定のIPアドレス範囲の開始アドレスを表す変数</summary>
        Private myStartAddress As String = ""
        ''' <summary>「ファクス送信時のアドレスの制限」設定のIPアドレス範囲の終了アドレスを表す変数</summary>
        Private myEndAddress As String = ""
        ''' <summary>「ファクス送信時のアドレスの制限」設定のIPアドレス範囲の初期値</summary>
        Private Const INITIAL_RANGE As String = "0.0.0.0"
        ''' <summary>
        ''' 「ファクス送信時のアドレスの制限」設定のIPアドレス範囲の順序番号を表すプロパティ
        ''' </summary>
        ''' <value>「ファクス送信時のアドレスの制限」設定のIPアドレス範囲の順序番号</value>
        ''' <returns>「ファクス送信時のアドレスの制限」設定のIPアドレス範囲の順序番号</returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property
        ''' <summary>
        ''' 「ファクス送信時のアドレスの制限」設定のIPアドレス範囲の開始アドレスを表すプロパティ
        ''' </summary>
        ''' <value>「ファクス送信時のアドレスの制限」設定のIPアドレス範囲の開始アドレス</value>
        ''' <returns>「ファクス送信時のアドレスの制限」設定のIPアドレス範囲の開始アドレス</returns>
        ''' <remarks></remarks>
        Public Property StartAddress() As String
            Get
                Return Me.myStartAddress
            End Get
            Set(ByVal value As String)
                ' No format check is made; whatever is assigned here is what IsInit and Equals
                ' later compare.
                Me.myStartAddress = value
            End Set
        End Property
        ''' <summary>
        ''' 「ファクス送信時のアドレスの制限」設定のIPアドレス範囲の終了アドレスを表すプロパティ
        ''' </summary>
        ''' <value>「ファクス送信時のアドレスの制限」設定のIPアドレス範囲の終了アドレス</value>
        ''' <returns>「ファクス送信時のアドレスの制限」設定のIPアドレス範囲の終了アドレス</returns>
        ''' <remarks></remarks>
        Public Property EndAddress() As String
            Get
                Return Me.myEndAddress
            End Get
            Set(ByVal value As String)
                Me.myEndAddress = value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' クラスのコピーを作成　						
        ''' </summary>
        ''' <returns>複製したデータオブジェクト						</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAddressRange
            ' The three strings go onto a new instance through the setters; because strings are
            ' immutable, the two objects share nothing that can change.
            Dim objRtn As New CAddressRange

            With objRtn
                .Index = Me.Index
                .StartAddress = Me.StartAddress
                .EndAddress = Me.EndAddress
            End With

            Return objRtn
        End Function
        ''' <summary>
        ''' クラスの値が等しいかどうかを判定　						
        ''' </summary>
        ''' <param name="objInfo">比較する情報						</param>
        ''' <returns>True:等しい　False:等しくない						</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAddressRange) _
                                    As Boolean
            With objInfo
                ' Compares Index, StartAddress and EndAddress in that order with ordinal,
                ' case-sensitive String.Equals and returns at the first difference. Since Index
                ' takes part, equal addresses at different positions do not match. Neither objInfo
                ' nor any of this object's strings may be Nothing.
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.StartAddress.Equals(.StartAddress) = False Then
                    Return False
                End If
                If Me.EndAddress.Equals(.EndAddress) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' IPアドレス情報をクリアする			
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearRange()
            ' Resets both addresses to INITIAL_RANGE instead of the empty string set by the
            ' initializers; Index is left unchanged.
            Me.myStartAddress = INITIAL_RANGE
            Me.myEndAddress = INITIAL_RANGE
        End Sub
        ''' <summary>
        ''' 「ファクス送信時のアドレスの制限」設定が未設定であるかのチェック
        ''' </summary>
        ''' <returns>
        '''  True:初期値である
        '''  False:使用者が編集している
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsInit() As Boolean
            If (Not String.IsNullOrEmpty(Me.myStartAddress)) AndAlso Me.myStartAddress <> INITIAL_RANGE _
                OrElse (Not String.IsNullOrEmpty(Me.myEndAddress)) AndAlso Me.myEndAddress <> INITIAL_RANGE Then
                Return False
            End If
            ' Each address here is Nothing, empty or equal to INITIAL_RANGE.
            Return True
        End Function
    End Class
End Namespace
