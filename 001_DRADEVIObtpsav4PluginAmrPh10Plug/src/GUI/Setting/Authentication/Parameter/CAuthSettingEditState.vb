' Holds the edit state for the user authentication settings screen in two plain containers: one
' for a track's controls and one for a user's, each holding one control-group object per field.
' Every field is built with its owning instance, so a freshly created container hands out ready
' objects rather than Nothing. The getters return those same objects, so Compare and Move calls
' made through them change the state kept here. The user container adds more permission
' checkboxes, a mail address, a track combo and a CReferSetting. Both containers share
' CLimitSetting and CBoxLimitSetting for page limits.
Namespace GUI.Setting.Authentication.Parameter

    ''' <summary>
    '''   ユーザー認証「トラック情報」コントロールグループ格納クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrackEditState

        ''' <summary>
        ''' Text fields use CTextBox. Its Compare blanks the edit string and clears its Equals flag
        ''' at the first mismatch, and its Move copies the edit value into the list value only while
        ''' CheckState is Checked.
        ''' </summary>
        Private myPasswordText As New CTextBox()
        Private myTrackInfoText As New CTextBox()
        ''' <summary>
        ''' Each permission checkbox is a separate object, so each keeps its own Equals result and
        ''' one field's comparison never affects another.
        ''' </summary>
        Private myColorEnabledCheck As New CCheckBox()
        Private myBwEnabledCheck As New CCheckBox()
        Private myColorSendEnabledCheck As New CCheckBox()
        ''' <summary>
        ''' Display page limits. Its Move writes nothing until ExecuteLimitSetting or
        ''' ExecuteCounterSetting is set True, and both start False.
        ''' </summary>
        Private myLimitSetting As New CLimitSetting()
        ''' <summary>
        ''' Box page limits are held apart from the display limits and take no part in
        ''' CLimitSetting.Equals.
        ''' </summary>
        Private myBoxLimitSetting As New CBoxLimitSetting()                                                                                                                                                                                                  'V4.3

        ''' <summary>
        '''   [パスワード] テキストボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PasswordText() As CTextBox
            Get
                ' Returns the held instance itself, since CTextBox is a class, so a Compare run
                ' through this property updates the Equals flag stored here.
                PasswordText = myPasswordText
            End Get
            Set(ByVal Value As CTextBox)
                ' Replacing the object drops any compare result gathered in the old one. Assigning
                ' Nothing makes a later Compare or Move through this property raise a
                ' NullReferenceException.
                myPasswordText = Value
            End Set
        End Property

        ''' <summary>
        '''   [トラック情報] テキストボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackInfoText() As CTextBox
            Get
                ' Behaves like PasswordText, but for the track info string. Its Enabled mirrors
                ' Equals, so once Compare finds a mismatch the box reports itself as not enabled.
                TrackInfoText = myTrackInfoText
            End Get
            Set(ByVal Value As CTextBox)
                ' A new CTextBox starts with Equals True and CheckState Unchecked, so its Move
                ' copies nothing until CheckState is set to Checked.
                myTrackInfoText = Value
            End Set
        End Property

        ''' <summary>
        '''   [カラー印刷を許可する] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorEnabledCheck() As CCheckBox
            Get
                ' Returns the live checkbox group, so state set through it persists in this
                ' container.
                ColorEnabledCheck = myColorEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myColorEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        '''   [白黒印刷を許可する] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BwEnabledCheck() As CCheckBox
            Get
                ' Black-and-white permission, kept separate from the colour one so each can differ
                ' between the edited and the list values.
                BwEnabledCheck = myBwEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myBwEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        '''   [カラー送信を許可する] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        'V5.0 ColorSend対応
        Public Property ColorSendEnabledCheck() As CCheckBox
            Get
                ' Colour send permission. It is held next to the two print checkboxes but is its
                ' own object.
                ColorSendEnabledCheck = myColorSendEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myColorSendEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        '''   「Displayページ数上限設定」格納クラス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LimitSetting() As CLimitSetting
            Get
                ' CLimitSetting has Compare and Move overloads for both CTrackSetting and
                ' CAuthUserSetting. The object stored here can be used with either.
                LimitSetting = myLimitSetting
            End Get
            Set(ByVal Value As CLimitSetting)
                ' A replacement brings its own ExecuteLimitSetting and ExecuteCounterSetting
                ' values. A freshly created one has both False, so its Move does nothing.
                myLimitSetting = Value
            End Set
        End Property

        ''' <summary>
        '''   「Boxページ数上限設定」格納クラス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxLimitSetting() As CBoxLimitSetting                                                                              'V4.3
            Get
                ' Returns the held box limit object as is.
                BoxLimitSetting = myBoxLimitSetting
            End Get
            Set(ByVal Value As CBoxLimitSetting)
                myBoxLimitSetting = Value
            End Set
        End Property

    End Class

    ''' <summary>
    '''   ユーザー認証「ユーザー情報」コントロールグループ格納クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUserEditState

        ''' <summary>
        ''' As in the track container, every field is created up front, so a new CUserEditState
        ''' never returns Nothing from a getter.
        ''' </summary>
        Private myPasswordText As New CTextBox()
        Private myMailAddressText As New CTextBox()
        ''' <summary>
        ''' Here the track is chosen from a combo, while the track container edits its info as text.
        ''' </summary>
        Private myTrackCombo As New CComboBox()
        Private myColorEnabledCheck As New CCheckBox()
        Private myBwEnabledCheck As New CCheckBox()
        ''' <summary>
        ''' Per-function permission checkboxes for copy, scan, fax, box and print. Each is a
        ''' distinct object, so their compare results stay separate.
        ''' </summary>
        Private myCopyEnabledCheck As New CCheckBox()
        Private myScanEnabledCheck As New CCheckBox()
        Private myFaxEnabledCheck As New CCheckBox()
        Private myBoxEnabledCheck As New CCheckBox()
        Private myPrintEnabledCheck As New CCheckBox()
        Private myPrintSendEnabledCheck As New CCheckBox()
        Private myColorSendEnabledCheck As New CCheckBox()
        Private myScanToUSBEnabledCheck As New CCheckBox()
        ''' <summary>
        ''' Mobile print, web browser, authentication device and USB read permissions follow the
        ''' same pattern, one checkbox group each.
        ''' </summary>
        Private myEnableMobilePrint As New CCheckBox()
        Private myEnableWebBrowser As New CCheckBox()
        Private myEnableAuthDevice As New CCheckBox()
        Private myEnableUsbRead As New CCheckBox()
        Private myAddressManualInputEnabledCheck As New CCheckBox()
        Private myLimitSetting As New CLimitSetting()
        Private myBoxLimitSetting As New CBoxLimitSetting()                                                                                                                                                                                                  'V4.3
        ''' <summary>
        ''' The refer settings hold twenty group checkboxes plus a level combo. Its Compare walks
        ''' the group checks only when both lists have exactly twenty entries.
        ''' </summary>
        Private myReferSetting As New CReferSetting()

        ''' <summary>
        '''   [パスワード] テキストボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PasswordText() As CTextBox
            Get
                ' Same instance every call, so a Compare through it followed by a read of Equals
                ' sees the updated flag.
                PasswordText = myPasswordText
            End Get
            Set(ByVal Value As CTextBox)
                myPasswordText = Value
            End Set
        End Property

        ''' <summary>
        '''   [メールアドレス] テキストボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MailAddressText() As CTextBox
            Get
                ' Mail address text group. A Compare that finds differing values blanks the edit
                ' string passed to it.
                MailAddressText = myMailAddressText
            End Get
            Set(ByVal Value As CTextBox)
                myMailAddressText = Value
            End Set
        End Property

        ''' <summary>
        '''   [トラック情報] コンボボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackCombo() As CComboBox
            Get
                ' Returns the combo group used to pick the user's track.
                TrackCombo = myTrackCombo
            End Get
            Set(ByVal Value As CComboBox)
                myTrackCombo = Value
            End Set
        End Property

        ''' <summary>
        '''    [カラー印刷を許可する]チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorEnabledCheck() As CCheckBox
            Get
                ' The colour print permission for a user, separate from the track container's own
                ' colour checkbox.
                ColorEnabledCheck = myColorEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myColorEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        '''   [白黒印刷を許可する] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BwEnabledCheck() As CCheckBox
            Get
                BwEnabledCheck = myBwEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myBwEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        '''   [コピー機能を許可する] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CopyEnabledCheck() As CCheckBox
            Get
                CopyEnabledCheck = myCopyEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myCopyEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        '''   [スキャン機能を許可する] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanEnabledCheck() As CCheckBox
            Get
                ScanEnabledCheck = myScanEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myScanEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        '''   [Fax機能を許可する] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxEnabledCheck() As CCheckBox
            Get
                FaxEnabledCheck = myFaxEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myFaxEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        '''   [Box機能を許可する] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxEnabledCheck() As CCheckBox
            Get
                BoxEnabledCheck = myBoxEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myBoxEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        '''   [印刷機能を許可する] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintEnabledCheck() As CCheckBox
            Get
                ' Print permission, distinct from the print send checkbox below, so the two can be
                ' compared and moved independently.
                PrintEnabledCheck = myPrintEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myPrintEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        '''   [WebPとしての印刷を許可する] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintSendEnabledCheck() As CCheckBox
            Get
                PrintSendEnabledCheck = myPrintSendEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myPrintSendEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        '''   [カラーWebPとしての印刷を許可する] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        'V5.0 ColorSend対応
        Public Property ColorSendEnabledCheck() As CCheckBox
            Get
                ColorSendEnabledCheck = myColorSendEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myColorSendEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        '''   [スキャン・USBメモリ保存を許可する] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanToUSBEnabledCheck() As CCheckBox
            Get
                ' Scan to USB permission, held as its own group like the others.
                ScanToUSBEnabledCheck = myScanToUSBEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myScanToUSBEnabledCheck = Value
            End Set
        End Property
        ''' <summary>
        '''   [Enable Mobile Print] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableMobilePrint() As CCheckBox
            Get
                EnableMobilePrint = myEnableMobilePrint
            End Get
            Set(ByVal Value As CCheckBox)
                myEnableMobilePrint = Value
            End Set
        End Property

        ''' <summary>
        '''   [Enable Web Browser] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableWebBrowser() As CCheckBox
            Get
                EnableWebBrowser = myEnableWebBrowser
            End Get
            Set(ByVal Value As CCheckBox)
                myEnableWebBrowser = Value
            End Set
        End Property

        ''' <summary>
        '''   [Enable Authenticate Device] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableAuthDevice() As CCheckBox
            Get
                EnableAuthDevice = myEnableAuthDevice
            End Get
            Set(ByVal Value As CCheckBox)
                myEnableAuthDevice = Value
            End Set
        End Property

        ''' <summary>
        '''   [Enable USB Read] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableUsbRead() As CCheckBox
            Get
                EnableUsbRead = myEnableUsbRead
            End Get
            Set(ByVal Value As CCheckBox)
                myEnableUsbRead = Value
            End Set
        End Property

        ''' <summary>
        '''   [アドレスの手入力を許可する] チェックボックス・コントロールグループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressManualInputEnabledCheck() As CCheckBox
            Get
                ' Manual address input permission.
                AddressManualInputEnabledCheck = myAddressManualInputEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myAddressManualInputEnabledCheck = Value
            End Set
        End Property


        ''' <summary>
        '''   「Displayページ数上限設定」格納クラス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LimitSetting() As CLimitSetting
            Get
                ' The user's display page limits, the same CLimitSetting type as the track
                ' container uses.
                LimitSetting = myLimitSetting
            End Get
            Set(ByVal Value As CLimitSetting)
                ' As with the track container, a replacement carries its own execute flags, which
                ' start False.
                myLimitSetting = Value
            End Set
        End Property

        ''' <summary>
        '''   「Boxページ数上限設定」格納クラス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxLimitSetting() As CBoxLimitSetting                                                                              'V4.3
            Get
                ' The user's box page limits.
                BoxLimitSetting = myBoxLimitSetting
            End Get
            Set(ByVal Value As CBoxLimitSetting)
                myBoxLimitSetting = Value
            End Set
        End Property

        ''' <summary>
        '''   「User Referencing Licence Limit Settings」格納クラス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferSetting() As CReferSetting
            Get
                ' Returns the refer settings, whose Equals checks the level combo, both enable
                ' checks and all twenty group slots.
                ReferSetting = myReferSetting
            End Get
            Set(ByVal Value As CReferSetting)
                ' The new object should come from New CReferSetting or have all twenty group slots
                ' filled, since Equals reads every slot without a Nothing check.
                myReferSetting = Value
            End Set
        End Property
    End Class
End Namespace
