' Keeps the state of a delimiter dialog for CSV and text input: whether a header start row is used
' and which one, which delimiter checkboxes are ticked, a free delimiter string, and the chosen
' quotation-mark entry. It is a plain Friend holder with one private field per property and no
' logic. There is no Copy, so two holders of the same instance see each other's changes.
Namespace Data.Info.Parameter
    Friend Class CCsvTextDelimiterSetting

#Region "内部変数"
        ''' <summary>
        ''' All Booleans start False, the integers 0 and Delimiter Nothing, so a new object
        ''' describes a dialog with nothing ticked.
        ''' </summary>
        Private myHeaderStartRowCheck As Boolean
        ''' <summary>
        ''' HeaderStartRow and HeaderStartRowSetting are separate values, and the setters accept any
        ''' Integer, including 0 and negative numbers, without a range check.
        ''' </summary>
        Private myHeaderStartRow As Integer
        Private myHeaderStartRowSetting As Integer
        Private myChkTab As Boolean
        Private myChkComma As Boolean
        Private myChkSemicolon As Boolean
        Private myChkSpace As Boolean
        ''' <summary>
        ''' ChkOther is independent of Delimiter; setting one does not change the other.
        ''' </summary>
        Private myChkOther As Boolean
        Private myDelimiter As String
        ''' <summary>
        ''' Declared Int32 while most neighbouring fields use Integer. In Visual Basic both name
        ''' System.Int32, so the type is the same.
        ''' </summary>
        Private myQuotationMarkIndex As Int32
#End Region

#Region "内部プロパティ"

        ''' <summary>
        ''' ヘッダー開始行チェックボックス
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property HeaderStartRowCheck() As Boolean
            Get
                Return myHeaderStartRowCheck
            End Get
            Set(ByVal value As Boolean)
                myHeaderStartRowCheck = value
            End Set
        End Property

        ''' <summary>
        ''' ヘッダー開始行
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property HeaderStartRow() As Integer
            Get
                Return myHeaderStartRow
            End Get
            Set(ByVal value As Integer)
                myHeaderStartRow = value
            End Set
        End Property

        ''' <summary>
        ''' ヘッダー開始行設定
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property HeaderStartRowSetting() As Int32
            Get
                Return myHeaderStartRowSetting
            End Get
            Set(ByVal value As Int32)
                myHeaderStartRowSetting = value
            End Set
        End Property

        ''' <summary>
        ''' タブチェックボックス
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property ChkTab() As Boolean
            Get
                Return myChkTab
            End Get
            Set(ByVal value As Boolean)
                myChkTab = value
            End Set
        End Property

        ''' <summary>
        ''' コンマチェックボックス
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property ChkComma() As Boolean
            Get
                Return myChkComma
            End Get
            Set(ByVal value As Boolean)
                myChkComma = value
            End Set
        End Property

        ''' <summary>
        ''' セミコロンチェックボックス
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property ChkSemicolon() As Boolean
            Get
                Return myChkSemicolon
            End Get
            Set(ByVal value As Boolean)
                myChkSemicolon = value
            End Set
        End Property

        ''' <summary>
        ''' スペースチェックボックス
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property ChkSpace() As Boolean
            Get
                Return myChkSpace
            End Get
            Set(ByVal value As Boolean)
                myChkSpace = value
            End Set
        End Property

        ''' <summary>
        ''' その他チェックボックス
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property ChkOther() As Boolean
            Get
                Return myChkOther
            End Get
            Set(ByVal value As Boolean)
                myChkOther = value
            End Set
        End Property

        ''' <summary>
        ''' 区切り文字
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property Delimiter() As String
            Get
                Return myDelimiter
            End Get
            Set(ByVal value As String)
                ' Stored as given, with no check on length or content; an empty value or Nothing
                ' is accepted.
                myDelimiter = value
            End Set
        End Property

        ''' <summary>
        ''' 文字列指定コンボボックスの選択インデックス
        ''' </summary>
        ''' <remarks></remarks>
        Friend Property QuotationMarkIndex() As Int32
            Get
                Return myQuotationMarkIndex
            End Get
            Set(ByVal value As Int32)
                ' Stores only the index, with no range check. Which entry an index stands for
                ' depends on the items placed in the combo box.
                myQuotationMarkIndex = value
            End Set
        End Property

#End Region

    End Class
End Namespace
