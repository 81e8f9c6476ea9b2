Namespace Data.Info.Parameter

    ''' -----------------------------------------------------------------------------
    ''' Project	 : Common_Import_DLL
    ''' Class	 : CCsvTextDelimiterSetting
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   CSV・テキスト行頭指定の設定
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2005/8/3	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Class CCsvTextDelimiterSetting

#Region " メンバー変数"

        ''' <summary>
        '''   ヘッダ行がある場合はツールの起動時に行の開始位置を設定する - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myHeaderStartRowCheck As Boolean

        ''' <summary>
        '''   ヘッダ行の開始位置 - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myHeaderStartRow As Integer

        ''' <summary>
        '''   ヘッダ行の開始位置(APP SETTING) - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myHeaderStartRowSetting As Integer

        ''' <summary>
        '''   TAB - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myChkTab As Boolean

        ''' <summary>
        '''   Comma - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myChkComma As Boolean

        ''' <summary>
        '''   Semicolon - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myChkSemicolon As Boolean

        ''' <summary>
        '''   Space - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myChkSpace As Boolean

        ''' <summary>
        '''   Other - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myChkOther As Boolean

        ''' <summary>
        '''   区切り文字 - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myDelimiter As String

        ''' <summary>
        '''   引用符 - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myQuotationMarkIndex As Integer
#End Region 'メンバー変数

#Region "プロパティ"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   ヘッダ行がある場合はツールの起動時に行の開始位置を設定する - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/3	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property HeaderStartRowCheck() As Boolean
            Get
                ' Defaults to False. The flag is only stored here; this class does not apply
                ' HeaderStartRow when it is set.
                Return Me.myHeaderStartRowCheck
            End Get
            Set(ByVal Value As Boolean)
                Me.myHeaderStartRowCheck = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   ヘッダ行の開始位置 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/3	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property HeaderStartRow() As Integer
            Get
                ' HeaderStartRow and HeaderStartRowSetting are separate fields, and setting one
                ' does not change the other. Both start at 0, and no range is enforced on either.
                Return Me.myHeaderStartRow
            End Get
            Set(ByVal Value As Integer)
                Me.myHeaderStartRow = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   ヘッダ行の開始位置(APP SETTING) - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/3	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property HeaderStartRowSetting() As Integer
            Get
                ' Kept apart from HeaderStartRow, so the value held for the app setting survives
                ' when HeaderStartRow is changed.
                Return Me.myHeaderStartRowSetting
            End Get
            Set(ByVal Value As Integer)
                Me.myHeaderStartRowSetting = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   TAB - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/3	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property ChkTab() As Boolean
            Get
                ' The delimiter flags are independent Booleans. More than one may be True at once,
                ' and none of them changes Delimiter.
                Return Me.myChkTab
            End Get
            Set(ByVal Value As Boolean)
                Me.myChkTab = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   Comma - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/3	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property ChkComma() As Boolean
            Get
                Return Me.myChkComma
            End Get
            Set(ByVal Value As Boolean)
                Me.myChkComma = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   Semicolon - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/3	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property ChkSemicolon() As Boolean
            Get
                Return Me.myChkSemicolon
            End Get
            Set(ByVal Value As Boolean)
                Me.myChkSemicolon = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   Space - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/3	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property ChkSpace() As Boolean
            Get
                Return Me.myChkSpace
            End Get
            Set(ByVal Value As Boolean)
                Me.myChkSpace = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   Other - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/3	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property ChkOther() As Boolean
            Get
                ' ChkOther does not set Delimiter. The class keeps the flag and the string
                ' separately and ties nothing between them.
                Return Me.myChkOther
            End Get
            Set(ByVal Value As Boolean)
                Me.myChkOther = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   区切り文字 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/3	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property Delimiter() As String
            Get
                ' The field has no initial value, so this returns Nothing until a value is stored,
                ' not an empty string.
                Return Me.myDelimiter
            End Get
            Set(ByVal Value As String)
                Me.myDelimiter = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   引用符 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/3	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Friend Property QuotationMarkIndex() As Integer
            Get
                ' An index, not a character. It starts at 0, and this class never checks it
                ' against any list of quote marks.
                Return Me.myQuotationMarkIndex
            End Get
            Set(ByVal Value As Integer)
                Me.myQuotationMarkIndex = Value
            End Set
        End Property

#End Region 'プロパティ

    End Class

End Namespace
