' Records which automatic conversions were applied to address book data, as five independent
' Boolean flags: NameMaxLength, EmailExtraction, FaxCut, Option1 and Option2, each False until
' set. The class only stores the flags; it does not perform or detect any conversion itself. Copy,
' visible only inside this assembly, hands the same five values to a new object.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data

Namespace Data.Info.Parameter

    '''---------------------------------------------------------------------------------------------''' 
    '''<summary>
    ''' アドレス帳自動変換を行った場合の変換結果を定義するクラス
    ''' ※DataObjectV2も参照のこと
    ''' </summary>
    '''--------------------------------------------------------------------------------------------''' 
    Public Class CAbbrAutoChange

        ''' <summary>名前表記最大文字数オーバー分が自動変換を行っていた場合にTrue</summary>
        Private myNameMaxLength As Boolean

        ''' <summary>E-mail抽出が自動変換を行っていた場合にTrue</summary>
        Private myEmailExtraction As Boolean

        ''' <summary>FAX番号の数字以外削除を行っていた場合にTrue</summary>
        Private myFaxCut As Boolean

        ''' <summary>任意の自動変換1を行っていた場合にTrue</summary>
        Private myOption1 As Boolean

        ''' <summary>任意の自動変換2を行っていた場合にTrue</summary>
        Private myOption2 As Boolean

#Region "プロパティ"

        ''' <summary>
        ''' 名前表記最大文字数オーバー分が自動変換を行っていた場合にTrue
        ''' 設定、取得を行います。
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        Public Property NameMaxLength() As Boolean
            Set(ByVal Value As Boolean)
                ' The setters do no validation and have no side effects, so the flags can be set
                ' in any order and in any combination, including all five True at once.
                myNameMaxLength = Value
            End Set
            Get
                Return myNameMaxLength
            End Get
        End Property

        ''' <summary>
        ''' E-mail抽出が自動変換を行っていた場合にTrue
        ''' 設定、取得を行います。
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        Public Property EmailExtraction() As Boolean
            Set(ByVal Value As Boolean)
                myEmailExtraction = Value
            End Set
            Get
                Return myEmailExtraction
            End Get
        End Property

        ''' <summary>
        ''' FAX番号の数字以外削除を行っていた場合にTrue
        ''' 設定、取得を行います。
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        Public Property FaxCut() As Boolean
            Set(ByVal Value As Boolean)
                myFaxCut = Value
            End Set
            Get
                Return myFaxCut
            End Get
        End Property

        ''' <summary>
        ''' 主に英小文字から英大文字に変換するなどの、
        ''' FAX番号以外に行う任意の自動変換1を行っていた場合にTrue
        ''' 設定、取得を行います。
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        Public Property Option1() As Boolean
            Set(ByVal Value As Boolean)
                myOption1 = Value
            End Set
            Get
                Return myOption1
            End Get
        End Property

        ''' <summary>
        ''' 任意の自動変換2を行っていた場合にTrue
        ''' 設定、取得を行います。
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        Public Property Option2() As Boolean
            Set(ByVal Value As Boolean)
                myOption2 = Value
            End Set
            Get
                Return myOption2
            End Get
        End Property

#End Region

#Region "内部専用メソッド"

        ''' <summary>
        ''' 自クラスの値を返す
        ''' </summary>
        ''' <returns>自クラスの値</returns>
        Friend Function Copy() As CAbbrAutoChange

            ' Copies all five flags. A flag added to the class has to be added here, or copies
            ' will report False for it.
            Dim myAbbrAutoChange As New CAbbrAutoChange

            With myAbbrAutoChange
                ' Each assignment goes through the public setter, which only stores the value, so
                ' the copy matches the source at the moment of the call; for example, a source
                ' with FaxCut True and the rest False yields a copy with exactly that pattern.
                .NameMaxLength = Me.NameMaxLength
                .EmailExtraction = Me.EmailExtraction
                .FaxCut = Me.FaxCut
                .Option1 = Me.Option1
                .Option2 = Me.Option2
            End With

            ' Every member is a value-type Boolean, so this single level of assignment is already
            ' a full copy, and later changes to either object never reach the other.
            Return myAbbrAutoChange
        End Function


#End Region

    End Class

End Namespace
