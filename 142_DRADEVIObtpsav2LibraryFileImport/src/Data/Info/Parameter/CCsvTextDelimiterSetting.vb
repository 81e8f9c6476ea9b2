Namespace Data.Info.Parameter

    '''---------------------------------------------------------------------------------------------''' 
    '''<summary>
    ''' CSV/Text形式区切り文字設定画面を表示するにあたり
    ''' アプリケーション側で設定する必要のある値を示す
    ''' </summary>
    '''--------------------------------------------------------------------------------------------''' 
    Friend Class CCsvTextDelimiterSetting


        ''' <summary>ヘッダ開始行を設定するかを設定・取得します。デフォルト=False</summary>
        ''' <value>ヘッダ開始行を設定するかを表す Boolean 値</value>
        Private myHeaderStartRowCheck As Boolean

        ''' <summary>ヘッダー開始行を設定・取得します。デフォルト=0</summary>
        ''' <value>ヘッダー開始行を表す Integer 値</value>
        Private myHeaderStartRow As Integer

        ''' <summary>アプリケーション側で保持されているヘッダー開始行を設定・取得します。デフォルト=0</summary>
        ''' <value>アプリケーション側で保持されているヘッダー開始行を表す Integer 値</value>
        Private myHeaderStartRowSetting As Integer

        ''' <summary>区切り文字：Tab がチェックされているかを示す Boolean 値を設定します。</summary>
        Private myChkTab As Boolean

        ''' <summary>区切り文字：Comma がチェックされているかを示す Boolean 値を設定します。</summary>
        Private myChkComma As Boolean

        ''' <summary>区切り文字：Semicolon がチェックされているかを示す Boolean 値を設定します。</summary>
        Private myChkSemicolon As Boolean

        ''' <summary>区切り文字：Space がチェックされているかを示す Boolean 値を設定します。</summary>
        Private myChkSpace As Boolean

        ''' <summary>区切り文字：その他がチェックされているかを示す Boolean 値を設定します。</summary>
        Private myChkOther As Boolean

        ''' <summary>区切り文字の値を設定します。</summary>
        Private myDelimiter As String

        ''' <summary>""(ダブルコーテーション)で囲まれている文字を区切り文字として無視するかを設定します。</summary>
        Private myQuotationMarkIndex As Integer

#Region "プロパティ"

        ''' <summary>
        ''' ヘッダ開始行を設定するかを表す Boolean 値を設定・取得します。デフォルト=False
        ''' </summary>
        ''' <value>ヘッダ開始行を設定するかを表す Boolean 値を設定します。デフォルト=False</value>
        ''' <returns>ヘッダ開始行を設定するかを表す Boolean 値を返します。デフォルト=False</returns>
        Friend Property HeaderStartRowCheck() As Boolean
            Get
                ' Unlike the other settings classes here, this class has no Copy method, so
                ' whoever shares an instance shares every later change to it.
                Return myHeaderStartRowCheck
            End Get
            Set(ByVal value As Boolean)
                ' Defaults to False, so a new instance reports no header start row.
                myHeaderStartRowCheck = value
            End Set
        End Property

        ''' <summary>
        ''' ヘッダー開始行をを表す Integer 値を設定・取得します。デフォルト=0
        ''' </summary>
        ''' <value>ヘッダー開始行を表す Integer 値を設定します。</value>
        ''' <returns>ヘッダー開始行を表す Integer 値を返します。</returns>
        Friend Property HeaderStartRow() As Integer
            Get
                ' The row value is kept even when HeaderStartRowCheck is False, because the two
                ' are set independently.
                Return myHeaderStartRow
            End Get
            Set(ByVal value As Integer)
                ' Defaults to 0 and is not checked against a range or against the file's row
                ' count.
                myHeaderStartRow = value
            End Set
        End Property

        ''' <summary>
        ''' アプリケーション側で保持されているヘッダー開始行を表す Integer 値を設定・取得します。デフォルト=0
        ''' </summary>
        ''' <value>アプリケーション側で保持されているヘッダー開始行を表す Integer 値を設定します。</value>
        ''' <returns>アプリケーション側で保持されているヘッダー開始行を表す Integer 値を返します。</returns>
        Friend Property HeaderStartRowSetting() As Integer
            Get
                ' This is separate from HeaderStartRow: setting one never updates the other, so
                ' the application's value stays as given until it is assigned here.
                Return myHeaderStartRowSetting
            End Get
            Set(ByVal value As Integer)
                myHeaderStartRowSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 区切り文字：Tab がチェックされているかを示す Boolean 値を設定・取得します。
        ''' </summary>
        ''' <value>区切り文字：Tab がチェックされているかを示す Boolean 値を設定します。</value>
        ''' <returns>区切り文字：Tab がチェックされているかを示す Boolean 値を返します。</returns>
        Friend Property ChkTab() As Boolean
            Get
                ' The delimiter flags are independent Booleans, all False by default. Any number
                ' of them can be True at once, since nothing here makes them exclusive.
                Return myChkTab
            End Get
            Set(ByVal value As Boolean)
                myChkTab = value
            End Set
        End Property


        ''' <summary>
        ''' 区切り文字：Comma がチェックされているかを示す Boolean 値を設定・取得します。
        ''' </summary>
        ''' <value>区切り文字：Comma がチェックされているかを示す Boolean 値を設定します。</value>
        ''' <returns>区切り文字：Comma がチェックされているかを示す Boolean 値を返します。</returns>
        Friend Property ChkComma() As Boolean
            Get
                Return myChkComma
            End Get
            Set(ByVal value As Boolean)
                myChkComma = value
            End Set
        End Property

        ''' <summary>
        ''' 区切り文字：Semicolon がチェックされているかを示す Boolean 値を設定・取得します。
        ''' </summary>
        ''' <value>区切り文字：Semicolon がチェックされているかを示す Boolean 値を設定します。</value>
        ''' <returns>区切り文字：Semicolon がチェックされているかを示す Boolean 値を返します。</returns>
        Friend Property ChkSemicolon() As Boolean
            Get
                Return myChkSemicolon
            End Get
            Set(ByVal value As Boolean)
                myChkSemicolon = value
            End Set
        End Property

        ''' <summary>
        ''' 区切り文字：Space がチェックされているかを示す Boolean 値を設定・取得します。
        ''' </summary>
        ''' <value>区切り文字：Space がチェックされているかを示す Boolean 値を設定します。</value>
        ''' <returns>区切り文字：Space がチェックされているかを示す Boolean 値を返します。</returns>
        Friend Property ChkSpace() As Boolean
            Get
                Return myChkSpace
            End Get
            Set(ByVal value As Boolean)
                myChkSpace = value
            End Set
        End Property

        ''' <summary>
        ''' 区切り文字：その他がチェックされているかを示す Boolean 値を設定・取得します。
        ''' </summary>
        ''' <value>区切り文字：その他がチェックされているかを示す Boolean 値を設定します。</value>
        ''' <returns>区切り文字：その他がチェックされているかを示す Boolean 値を返します。</returns>
        Friend Property ChkOther() As Boolean
            Get
                Return myChkOther
            End Get
            Set(ByVal value As Boolean)
                myChkOther = value
            End Set
        End Property

        ''' <summary>
        ''' 区切り文字を表す String 値を設定・取得します。
        ''' </summary>
        ''' <value>区切り文字を表す String 値を設定します。</value>
        ''' <returns>区切り文字を表す String 値を返します。</returns>
        ''' <remarks>区切文字のデフォルト(初期値)を設定・取得します</remarks>
        Friend Property Delimiter() As String
            Get
                ' Starts as Nothing, and nothing here ties its contents to the Chk flags.
                Return myDelimiter
            End Get
            Set(ByVal value As String)
                myDelimiter = value
            End Set
        End Property

        ''' <summary>
        ''' ""(ダブルコーテーション)で囲まれている文字を区切り文字として無視するかを
        ''' 設定・取得します。
        ''' </summary>
        ''' <value>ダブルコーテーションが指定されている場合にバッティングを避ける為の、
        ''' 区切文字の退避文字としてU+FFFA 	半角特殊文字（INTERLINEAR ANNOTATION ANCHOR）を使用している。
        ''' 0にて退避の対象とし、1にて退避の対象としない。
        '''  項目:QUOTATION_MARK</value>
        ''' <returns>ダブルコーテーションが指定されている場合にバッティングを避ける為の、
        ''' 区切文字の退避文字としてU+FFFA 	半角特殊文字（INTERLINEAR ANNOTATION ANCHOR）を使用している。
        ''' 0にて退避の対象とし、1にて退避の対象としない。
        '''  項目:QUOTATION_MARK</returns>
        Friend Property QuotationMarkIndex() As Integer
            Get
                ' Starts at 0, which its description gives as the setting that protects delimiters
                ' inside double quotes; 1 turns that off. The setter accepts any integer.
                Return myQuotationMarkIndex
            End Get
            Set(ByVal value As Integer)
                myQuotationMarkIndex = value
            End Set
        End Property

#End Region

    End Class

End Namespace
