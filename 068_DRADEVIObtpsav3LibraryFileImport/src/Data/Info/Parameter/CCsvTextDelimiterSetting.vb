
' Remembers the choices made on the CSV/text delimiter page: whether a header row is used and
' which one, the enabled delimiter characters, the custom delimiter text and the quote-mark index.
' FCsvTextDelimiterSetting loads these into its controls while it initialises and writes them all
' back when Next is clicked. Its Back button replaces the whole object with a new one, so every
' value returns to its default (False, 0 or Nothing).
Namespace Data.Info.Parameter
    Friend Class CCsvTextDelimiterSetting
        Friend Property HeaderStartRowCheck() As Boolean
            Get
                Return myHeaderStartRowCheck
            End Get
            Set(ByVal value As Boolean)
                myHeaderStartRowCheck = value
            End Set
        End Property
        ''' <summary>
        ''' Has two roles in the form. At start-up it provisionally sets the spinner's Maximum and
        ''' text. During each preview rebuild it is overwritten with the spinner text, or with 0
        ''' when the header box is clear. On Next it keeps the spinner number even when the box is
        ''' clear.
        ''' </summary>
        Friend Property HeaderStartRow() As Integer
            Get
                Return myHeaderStartRow
            End Get
            Set(ByVal value As Integer)
                myHeaderStartRow = value
            End Set
        End Property
        ''' <summary>
        ''' Written only on Next. It holds the header row when the header option is ticked and 0
        ''' otherwise, so this is the field that shows whether a header row is in use.
        ''' </summary>
        Friend Property HeaderStartRowSetting() As Integer
            Get
                Return myHeaderStartRowSetting
            End Get
            Set(ByVal value As Integer)
                myHeaderStartRowSetting = value
            End Set
        End Property
        Friend Property ChkTab() As Boolean
            Get
                Return myChkTab
            End Get
            Set(ByVal value As Boolean)
                myChkTab = value
            End Set
        End Property
        Friend Property ChkComma() As Boolean
            Get
                Return myChkComma
            End Get
            Set(ByVal value As Boolean)
                myChkComma = value
            End Set
        End Property
        Friend Property ChkSemicolon() As Boolean
            Get
                Return myChkSemicolon
            End Get
            Set(ByVal value As Boolean)
                myChkSemicolon = value
            End Set
        End Property
        Friend Property ChkSpace() As Boolean
            Get
                Return myChkSpace
            End Get
            Set(ByVal value As Boolean)
                myChkSpace = value
            End Set
        End Property
        Friend Property ChkOther() As Boolean
            Get
                Return myChkOther
            End Get
            Set(ByVal value As Boolean)
                myChkOther = value
            End Set
        End Property
        ''' <summary>
        ''' Only its first character is added as a separator, and only while ChkOther is set. An
        ''' empty string adds nothing.
        ''' </summary>
        Friend Property Delimiter() As String
            Get
                Return myDelimiter
            End Get
            Set(ByVal value As String)
                myDelimiter = value
            End Set
        End Property
        ''' <summary>
        ''' Becomes the quote combo's SelectedIndex. The preview maps 0 (the default) to a double
        ''' quote, 1 to a single quote and anything else to no quote character.
        ''' </summary>
        Friend Property QuotationMarkIndex() As Integer
            Get
                Return myQuotationMarkIndex
            End Get
            Set(ByVal value As Integer)
                myQuotationMarkIndex = value
            End Set
        End Property

        Private myHeaderStartRowCheck As Boolean
        Private myHeaderStartRow As Integer
        Private myHeaderStartRowSetting As Integer
        Private myChkTab As Boolean
        Private myChkComma As Boolean
        Private myChkSemicolon As Boolean
        Private myChkSpace As Boolean
        Private myChkOther As Boolean
        Private myDelimiter As String
        Private myQuotationMarkIndex As Integer
    End Class
End Namespace
