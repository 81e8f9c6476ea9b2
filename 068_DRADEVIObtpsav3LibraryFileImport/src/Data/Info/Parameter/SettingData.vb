' Holds the import settings as plain mutable objects, with CSettingData as the root. CSettingData
' owns a file-data object, an abbreviation send mode, a text-delimiter setting, an item-setting
' array and two format-specific groups, CLdfSetting and CStructuredTextSetting. Every member is a
' Friend property that reads or writes its backing field directly, with no checks, conversions or
' events, so whatever a caller assigns, including Nothing, comes back unchanged. The two format
' classes share the same password and hierarchy members, and CLdfSetting adds code-page choices.
' The field initializers are the only state a new instance starts with.
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.DeviceInfo
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter
Namespace Data.Info.Parameter

    ''' <summary>
    ''' Settings for the LDF format: a column choice, optional password entry in two alternative
    ''' input modes, two hierarchy levels and a code-page choice among UTF-8, default and manual.
    ''' </summary>
    Friend Class CLdfSetting

#Region " privateフィールド定義 "
        ''' <summary>
        ''' Plain Boolean, so a new instance starts as False until Edit is set.
        ''' </summary>
        Private myEdit As Boolean                  '編集可・不可
        Private myCmbItem01 As String              '項目列番号
        ''' <summary>
        ''' Password use starts off, while of the two input-mode flags below the combo-box one
        ''' starts True and the text-box one False.
        ''' </summary>
        Private myChkPassword As Boolean = False   'パスワード
        ''' <summary>
        ''' The combo-box and text-box flags are stored independently, and nothing here keeps
        ''' exactly one of them True, so whoever sets one must clear the other.
        ''' </summary>
        Private myRdoPasswordComboBox As Boolean = True
        ''' <summary>
        ''' With no initializer these strings start as Nothing, so readers must handle Nothing.
        ''' </summary>
        Private myCmbPassword As String
        Private myRdoPasswordTextBox As Boolean
        Private myTxtPassWord As String

        Private myCmbItem03 As String              '第１階層
        Private myCmbItem04 As String              '第２階層

        ''' <summary>
        ''' Of the three code-page flags only CodePageDefault starts True, so a new setting selects
        ''' the default code page; as with the password flags, the setters do not keep them
        ''' exclusive.
        ''' </summary>
        Private myCodePageUtf8 As Boolean = False
        Private myCodePageDefault As Boolean = True
        ''' <summary>
        ''' Code and name pair for the default code page; the code starts at 0 and the name at
        ''' Nothing until assigned.
        ''' </summary>
        Private myCodePageDefaultCode As Integer
        Private myCodePageDefaultName As String

        Private myCodePageManual As Boolean = False
        ''' <summary>
        ''' The same pair for a manually chosen code page, held in separate fields, so changing the
        ''' flags does not overwrite either pair.
        ''' </summary>
        Private myCodePageManualCode As Integer
        Private myCodePageManualName As String
#End Region

#Region " publicプロパティ定義 "
        ''' <summary>
        ''' 編集
        ''' </summary>
        ''' <value>編集</value>
        ''' <returns>編集</returns>
        ''' <remarks></remarks>
        Friend Property Edit() As Boolean
            Get
                Return myEdit
            End Get
            Set(ByVal Value As Boolean)
                myEdit = Value
            End Set
        End Property

        ''' <summary>
        ''' 項目列番号
        ''' </summary>
        ''' <value>項目列番号</value>
        ''' <returns>項目列番号</returns>
        ''' <remarks></remarks>
        Friend Property CmbItem01() As String
            Get
                Return myCmbItem01
            End Get
            Set(ByVal Value As String)
                myCmbItem01 = Value
            End Set
        End Property

        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <value>パスワード</value>
        ''' <returns>パスワード</returns>
        ''' <remarks></remarks>
        Friend Property ChkPassword() As Boolean
            Get
                Return myChkPassword
            End Get
            Set(ByVal Value As Boolean)
                myChkPassword = Value
            End Set
        End Property
        ''' <summary>
        ''' Stores the value as given; setting this True does not clear RdoPasswordTextBox.
        ''' </summary>
        Friend Property RdoPasswordComboBox() As Boolean
            Get
                Return myRdoPasswordComboBox
            End Get
            Set(ByVal Value As Boolean)
                myRdoPasswordComboBox = Value
            End Set
        End Property

        Friend Property CmbPassword() As String
            Get
                Return myCmbPassword
            End Get
            Set(ByVal Value As String)
                myCmbPassword = Value
            End Set
        End Property
        ''' <summary>
        ''' Counterpart of RdoPasswordComboBox; starts False because its field has no initializer.
        ''' </summary>
        Friend Property RdoPasswordTextBox() As Boolean
            Get
                Return myRdoPasswordTextBox
            End Get
            Set(ByVal Value As Boolean)
                myRdoPasswordTextBox = Value
            End Set
        End Property

        Friend Property TxtPassWord() As String
            Get
                Return myTxtPassWord
            End Get
            Set(ByVal Value As String)
                myTxtPassWord = Value
            End Set
        End Property
        ''' <summary>
        ''' 第１階層
        ''' </summary>
        ''' <value>第１階層</value>
        ''' <returns>第１階層</returns>
        ''' <remarks></remarks>
        Friend Property CmbItem03() As String
            Get
                Return myCmbItem03
            End Get
            Set(ByVal Value As String)
                myCmbItem03 = Value
            End Set
        End Property

        ''' <summary>
        ''' 第２階層
        ''' </summary>
        ''' <value>第２階層</value>
        ''' <returns>第２階層</returns>
        ''' <remarks></remarks>
        Friend Property CmbItem04() As String
            Get
                Return myCmbItem04
            End Get
            Set(ByVal Value As String)
                myCmbItem04 = Value
            End Set
        End Property

        ''' <summary>
        ''' Setting any code-page flag leaves the other two untouched, so a caller switching modes
        ''' must set all three.
        ''' </summary>
        Friend Property CodePageUtf8() As Boolean
            Get
                Return myCodePageUtf8
            End Get
            Set(ByVal Value As Boolean)
                myCodePageUtf8 = Value
            End Set
        End Property
        Friend Property CodePageDefault() As Boolean
            Get
                Return myCodePageDefault
            End Get
            Set(ByVal Value As Boolean)
                myCodePageDefault = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns 0 until assigned, since the backing Integer has no initializer.
        ''' </summary>
        Friend Property CodePageDefaultCode() As Integer
            Get
                Return myCodePageDefaultCode
            End Get
            Set(ByVal Value As Integer)
                myCodePageDefaultCode = Value
            End Set
        End Property


        Friend Property CodePageDefaultName() As String
            Get
                Return myCodePageDefaultName
            End Get
            Set(ByVal Value As String)
                myCodePageDefaultName = Value
            End Set
        End Property

        Friend Property CodePageManual() As Boolean
            Get
                Return myCodePageManual
            End Get
            Set(ByVal Value As Boolean)
                myCodePageManual = Value
            End Set
        End Property

        ''' <summary>
        ''' Independent of CodePageDefaultCode, and reading it while CodePageManual is False still
        ''' returns whatever was last stored.
        ''' </summary>
        Friend Property CodePageManualCode() As Integer
            Get
                Return myCodePageManualCode
            End Get
            Set(ByVal Value As Integer)
                myCodePageManualCode = Value
            End Set
        End Property

        Friend Property CodePageManualName() As String
            Get
                Return myCodePageManualName
            End Get
            Set(ByVal Value As String)
                myCodePageManualName = Value
            End Set
        End Property
#End Region

    End Class

    ''' <summary>
    ''' The file-data object, the text-delimiter setting and both format settings are created with
    ''' each instance, so their getters return live objects unless someone assigns Nothing;
    ''' ItemSetting alone starts as Nothing.
    ''' </summary>
    Friend Class CSettingData

#Region " プライベートフィールド定義 "
        ''' <summary>
        ''' Starts False; per its summary, True means reading begins at the start row.
        ''' </summary>
        Private myImportStartRow As Boolean
        ''' <summary>
        ''' Created eagerly, so FileData does not return Nothing unless a caller assigns it.
        ''' </summary>
        Private myFileData As CFileData = New CFileData

        ' ***** 機能設定 *****


        Private myAbbrSendModeSelected As FFixed.EAbbrSendMode    '略称の送信単位

        Private myCsvTextDelimiterSetting As CCsvTextDelimiterSetting = New CCsvTextDelimiterSetting

        ''' <summary>
        ''' No initializer, so ItemSetting returns Nothing until an array is assigned, and callers
        ''' must check before indexing or iterating.
        ''' </summary>
        Private myItemSetting As CItemSetting()       '項目設定


#End Region

#Region " プライベートフィールド定義: ファイル形式拡張(CP=2010/10/26) "
        ''' <summary>
        ''' Both format settings are built with their own field defaults, so, for example,
        ''' LdfSetting.CodePageDefault is True on a fresh CSettingData.
        ''' </summary>
        Private myLdfSetting As New CLdfSetting
        Private myStructuredTextSetting As New CStructuredTextSetting
#End Region

#Region " プロパティ定義 "

        ''' <summary>
        ''' 始業行から読み込む(ON:始業行から読み込む)
        ''' </summary>
        ''' <value>始業行から読み込む</value>
        ''' <returns>始業行から読み込む</returns>
        ''' <remarks></remarks>
        Friend Property ImportStartRow() As Boolean
            Get
                Return myImportStartRow
            End Get
            Set(ByVal Value As Boolean)
                myImportStartRow = Value
            End Set
        End Property

        ''' <summary>
        ''' ファイルデータクラス
        ''' </summary>
        ''' <value>ファイルデータクラス</value>
        ''' <returns>ファイルデータクラス</returns>
        ''' <remarks>ファイルデータ</remarks>
        Friend Property FileData() As CFileData
            Get
                ' Returns the stored reference itself, so changes made through it alter this
                ' setting's file data directly.
                Return myFileData
            End Get
            Set(ByVal Value As CFileData)
                ' Replaces the object wholesale, while references obtained earlier from the getter
                ' keep pointing at the old instance.
                myFileData = Value
            End Set
        End Property

        ''' <summary>
        ''' 略称の送信単位
        ''' </summary>
        ''' <value>略称の送信単位</value>
        ''' <returns>略称の送信単位</returns>
        ''' <remarks></remarks>
        Friend Property AbbrSendModeSelected() As FFixed.EAbbrSendMode
            Get
                ' Until set, returns the zero value of FFixed.EAbbrSendMode.
                Return myAbbrSendModeSelected
            End Get
            Set(ByVal Value As FFixed.EAbbrSendMode)
                myAbbrSendModeSelected = Value
            End Set
        End Property

        ''' <summary>
        ''' テキスト囲み文字の設定 プロパティ
        ''' </summary>
        ''' <value>テキスト囲み文字の設定プロパティ</value>
        ''' <returns>テキスト囲み文字の設定プロパティ</returns>
        ''' <remarks></remarks>
        Friend Property CsvTextDelimiterSetting() As CCsvTextDelimiterSetting
            Get
                Return myCsvTextDelimiterSetting
            End Get
            Set(ByVal Value As CCsvTextDelimiterSetting)
                myCsvTextDelimiterSetting = Value
            End Set
        End Property


        ''' <summary>
        ''' 項目設定
        ''' </summary>
        ''' <value>項目設定</value>
        ''' <returns>項目設定</returns>
        ''' <remarks></remarks>
        Friend Property ItemSetting() As CItemSetting()
            Get
                ' Returns the array reference, not a copy, so assigning an element through the
                ' result changes the stored settings.
                Return myItemSetting
            End Get
            Set(ByVal Value As CItemSetting())
                ' Stores the caller's array as is, so later changes the caller makes to that array
                ' show up here too.
                myItemSetting = Value
            End Set
        End Property

#End Region

#Region " プロパティ定義: ファイル形式拡張(CP=2010/10/26) "

        ''' <summary>
        ''' 機能設定: LDF
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property LdfSetting() As CLdfSetting
            Get
                ' Getter and setter pass the reference, so edits made through it go straight into
                ' this setting.
                Return myLdfSetting
            End Get
            Set(ByVal Value As CLdfSetting)
                myLdfSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' 機能設定: 構造化テキスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property StructuredTextSetting() As CStructuredTextSetting
            Get
                Return myStructuredTextSetting
            End Get
            Set(ByVal Value As CStructuredTextSetting)
                myStructuredTextSetting = Value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Settings for the structured-text format, with the same password and hierarchy members as
    ''' CLdfSetting plus a delimiter and two item-row choices, and no code-page options.
    ''' </summary>
    Friend Class CStructuredTextSetting

#Region " privateフィールド定義 "

        Private myEdit As Boolean                '編集可・不可
        ''' <summary>
        ''' Unlike the other strings, the delimiter starts with a value, the string "12", so a new
        ''' instance already has a delimiter to read.
        ''' </summary>
        Private myTxtDelimiter As String = "12"  '項目区切文字 
        Private myCmbItem011 As String           '項目１行目
        Private myCmbItem012 As String           '項目２行目
        Private myChkPassword As Boolean = False '暗号鍵の設定 

        ''' <summary>
        ''' Same defaults as in CLdfSetting, combo-box mode True and text-box mode False, and again
        ''' the setters do not keep them exclusive.
        ''' </summary>
        Private myRdoPasswordComboBox As Boolean = True
        Private myCmbPassword As String
        Private myRdoPasswordTextBox As Boolean
        Private myTxtPassWord As String

        Private myCmbItem03 As String            '第１階層
        Private myCmbItem04 As String            '第２階層
#End Region

#Region " publicプロパティ定義 "

        ''' <summary>
        ''' 編集
        ''' </summary>
        ''' <value>編集</value>
        ''' <returns>編集</returns>
        ''' <remarks></remarks>
        Friend Property Edit() As Boolean
            Get
                Return myEdit
            End Get
            Set(ByVal Value As Boolean)
                myEdit = Value
            End Set
        End Property

        ''' <summary>
        ''' 暗号鍵の設定
        ''' </summary>
        ''' <value>暗号鍵の設定</value>
        ''' <returns>暗号鍵の設定</returns>
        ''' <remarks></remarks>
        Friend Property ChkPassword() As Boolean
            Get
                Return myChkPassword
            End Get
            Set(ByVal Value As Boolean)
                myChkPassword = Value
            End Set
        End Property
        Friend Property RdoPasswordComboBox() As Boolean
            Get
                Return myRdoPasswordComboBox
            End Get
            Set(ByVal Value As Boolean)
                myRdoPasswordComboBox = Value
            End Set
        End Property

        Friend Property CmbPassword() As String
            Get
                Return myCmbPassword
            End Get
            Set(ByVal Value As String)
                myCmbPassword = Value
            End Set
        End Property
        Friend Property RdoPasswordTextBox() As Boolean
            Get
                Return myRdoPasswordTextBox
            End Get
            Set(ByVal Value As Boolean)
                myRdoPasswordTextBox = Value
            End Set
        End Property

        Friend Property TxtPassWord() As String
            Get
                Return myTxtPassWord
            End Get
            Set(ByVal Value As String)
                myTxtPassWord = Value
            End Set
        End Property

        ''' <summary>
        ''' 第１階層
        ''' </summary>
        ''' <value>第１階層</value>
        ''' <returns>第１階層</returns>
        ''' <remarks></remarks>
        Friend Property CmbItem03() As String
            Get
                Return myCmbItem03
            End Get
            Set(ByVal Value As String)
                myCmbItem03 = Value
            End Set
        End Property

        ''' <summary>
        ''' 第２階層
        ''' </summary>
        ''' <value>第２階層</value>
        ''' <returns>第２階層</returns>
        ''' <remarks></remarks>
        Friend Property CmbItem04() As String
            Get
                Return myCmbItem04
            End Get
            Set(ByVal Value As String)
                myCmbItem04 = Value
            End Set
        End Property

        ''' <summary>
        ''' テキスト囲み文字プロパティ
        ''' </summary>
        ''' <value>テキスト囲み文字プロパティ</value>
        ''' <returns>テキスト囲み文字プロパティ</returns>
        ''' <remarks></remarks>
        Friend Property TxtDelimiter() As String
            Get
                ' Returns "12" until a different value is assigned, and the setter accepts any
                ' string, including Nothing.
                Return myTxtDelimiter
            End Get
            Set(ByVal Value As String)
                myTxtDelimiter = Value
            End Set
        End Property

        ''' <summary>
        ''' 項目１行目プロパティ
        ''' </summary>
        ''' <value>項目１行目プロパティ</value>
        ''' <returns>項目１行目プロパティ</returns>
        ''' <remarks></remarks>
        Friend Property CmbItem011() As String
            Get
                Return myCmbItem011
            End Get
            Set(ByVal Value As String)
                myCmbItem011 = Value
            End Set
        End Property

        ''' <summary>
        ''' 項目２行目プロパティ
        ''' </summary>
        ''' <value>項目２行目プロパティ</value>
        ''' <returns>項目２行目プロパティ</returns>
        ''' <remarks></remarks>
        Friend Property CmbItem012() As String
            Get
                Return myCmbItem012
            End Get
            Set(ByVal Value As String)
                myCmbItem012 = Value
            End Set
        End Property

#End Region
    End Class

End Namespace
