' Groups the per-field state objects used when editing tracking settings: text fields, check
' boxes, combo boxes, and the print-limit and box-limit settings. The class has no logic of its
' own. Callers reach each object through its property and drive that object's own Compare, Move
' and Equals members. Every field is created with the instance, so each getter returns a live
' object unless a setter has replaced it.
Namespace GUI.Setting.Authentication.Parameter
#Region "Track edit state"
    '項目にアクセスするオブジェクトを保持する
    Public Class CTrackEditState

#Region "Member variables"

        ''' <summary>
        ''' Both text objects start with CheckState Unchecked and Equals True, so Move copies
        ''' neither value until a caller sets CheckState to Checked.
        ''' </summary>
        Private myPasswordText As New CTextBox()            'パスワード入力欄
        Private myTrackInfoText As New CTextBox()           '追跡情報入力欄

        ''' <summary>
        ''' Plain check-box state objects for colour use, monochrome use and colour sending, created
        ''' empty with the instance.
        ''' </summary>
        Private myColorEnabledCheck As New Parameter.CCheckBox()          'カラー使用可能
        Private myBwEnabledCheck As New Parameter.CCheckBox()             'モノクロ使用可能
        Private myColorSendEnabledCheck As New Parameter.CCheckBox()      'カラー送信可能
        ''' <summary>
        ''' A fresh CLimitSetting has both execute flags False, so its Move applies nothing until
        ''' the caller sets them.
        ''' </summary>
        Private myLimitSetting As New Parameter.CLimitSetting()           '制限設定
        Private myBoxLimitSetting As New Parameter.CBoxLimitSetting()     'BOX設定

        ''' <summary>
        ''' Exposed through the property AccountStopSetting, whose name differs from this field's.
        ''' </summary>
        Private myAccountStop As New Parameter.CCheckBox()                       '利用停止チェック
        Private myCopyCustomPatternEnable As New Parameter.CCheckBox()           'コピー固有機能識別設定
        Private myScanCustomPatternEnable As New Parameter.CCheckBox()           'スキャン固有機能識別設定
        ''' <summary>
        ''' The pattern combos are separate objects from the CustomPatternEnable check boxes above
        ''' them, and nothing in this class links the two.
        ''' </summary>
        Private myCopyCustomPattern As New Parameter.CComboBox()                 '固有機能識別パターンコンボコピー
        Private myScanCustomPattern As New Parameter.CComboBox()                 '固有機能識別パターンコンボスキャン
        ''' <summary>
        ''' These five fields end in EnabledCheck but are CComboBox objects, so callers work with
        ''' them through combo-box members, not check-box ones.
        ''' </summary>
        Private myCopyEnabledCheck As New Parameter.CComboBox()                  'コピー使用可能
        Private myScanEnabledCheck As New Parameter.CComboBox()                  'スキャン使用可能
        Private myFaxEnabledCheck As New Parameter.CComboBox()                   'FAX使用可能
        Private myPrintEnabledCheck As New Parameter.CComboBox()                 '印刷使用可能
        Private myPrintSendEnabledCheck As New Parameter.CComboBox()             '送信使用可能

#End Region

#Region "Methods"
        ''' <summary>
        ''' パスワード入力欄の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property PasswordText() As CTextBox
            Get
                ' Returns the held instance itself, so a change made through it, such as
                ' CheckState, is seen by every caller holding this state.
                Return myPasswordText
            End Get
            Set(ByVal Value As CTextBox)
                ' Replacing the object drops its match state and CheckState; from then on, the new
                ' object's values apply.
                myPasswordText = Value
            End Set
        End Property

        ''' <summary>
        ''' 追跡情報入力欄の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property TrackInfoText() As CTextBox
            Get
                Return myTrackInfoText
            End Get
            Set(ByVal Value As CTextBox)
                myTrackInfoText = Value
            End Set
        End Property

        ''' <summary>
        ''' カラー使用可能の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ColorEnabledCheck() As CCheckBox
            Get
                Return myColorEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myColorEnabledCheck = Value
            End Set
        End Property
        ''' <summary>
        ''' モノクロ使用可能の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property BwEnabledCheck() As CCheckBox
            Get
                Return myBwEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myBwEnabledCheck = Value
            End Set
        End Property
        ''' <summary>
        ''' カラー送信可能の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ColorSendEnabledCheck() As CCheckBox
            Get
                Return myColorSendEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myColorSendEnabledCheck = Value
            End Set
        End Property
        ''' <summary>
        ''' 制限設定の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property LimitSetting() As CLimitSetting
            Get
                Return myLimitSetting
            End Get
            Set(ByVal Value As CLimitSetting)
                ' Assigning a new CLimitSetting also replaces both execute flags with the new
                ' object's values, which are False if it was freshly created.
                myLimitSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' BOX設定の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property BoxLimitSetting() As CBoxLimitSetting
            Get
                Return myBoxLimitSetting
            End Get
            Set(ByVal Value As CBoxLimitSetting)
                ' As with LimitSetting, the box-limit state comes wholly from the object last
                ' assigned here.
                myBoxLimitSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' 利用停止の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property AccountStopSetting() As CCheckBox
            Get
                Return myAccountStop
            End Get
            Set(ByVal Value As CCheckBox)
                myAccountStop = Value
            End Set
        End Property
        ''' <summary>
        ''' コピー固有機能識別設定の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property CopyCustomPatternEnable() As CCheckBox
            Get
                Return myCopyCustomPatternEnable
            End Get
            Set(ByVal Value As CCheckBox)
                myCopyCustomPatternEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' スキャン固有機能識別設定の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ScanCustomPatternEnable() As CCheckBox
            Get
                Return myScanCustomPatternEnable
            End Get
            Set(ByVal Value As CCheckBox)
                myScanCustomPatternEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' コピー固有機能パターン識別の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property CopyCustomPattern() As CComboBox
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal Value As CComboBox)
                myCopyCustomPattern = Value
            End Set
        End Property
        ''' <summary>
        ''' スキャン固有機能パターン識別の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ScanCustomPattern() As CComboBox
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal Value As CComboBox)
                myScanCustomPattern = Value
            End Set
        End Property
        ''' <summary>
        ''' コピー使用可能の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property CopyEnabledCheck() As CComboBox
            Get
                Return myCopyEnabledCheck
            End Get
            Set(ByVal Value As CComboBox)
                ' Holds a CComboBox despite the Check suffix in the name, matching the field's
                ' declared type.
                myCopyEnabledCheck = Value
            End Set
        End Property
        ''' <summary>
        ''' スキャン使用可能の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ScanEnabledCheck() As CComboBox
            Get
                Return myScanEnabledCheck
            End Get
            Set(ByVal Value As CComboBox)
                myScanEnabledCheck = Value
            End Set
        End Property
        ''' <summary>
        ''' FAX使用可能の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property FaxEnabledCheck() As CComboBox
            Get
                Return myFaxEnabledCheck
            End Get
            Set(ByVal Value As CComboBox)
                myFaxEnabledCheck = Value
            End Set
        End Property
        ''' <summary>
        ''' 印刷使用可能の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property PrintEnabledCheck() As CComboBox
            Get
                Return myPrintEnabledCheck
            End Get
            Set(ByVal Value As CComboBox)
                myPrintEnabledCheck = Value
            End Set
        End Property
        ''' <summary>
        ''' 送信使用可能の参照
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property PrintSendEnabledCheck() As CComboBox
            Get
                Return myPrintSendEnabledCheck
            End Get
            Set(ByVal Value As CComboBox)
                myPrintSendEnabledCheck = Value
            End Set
        End Property

#End Region

    End Class
#End Region
End Namespace
