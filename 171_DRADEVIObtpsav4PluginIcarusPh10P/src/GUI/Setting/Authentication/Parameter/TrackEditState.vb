Option Strict On

Namespace GUI.Setting.Authentication.Parameter
''' <summary>
''' Limit情報保持クラス
''' </summary>
''' <remarks></remarks>
Public Class CLimitSetting

    ''' <summary>
    ''' Total Limit Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myTotalLimit As CLimitBox = New CLimitBox

    ''' <summary>
    ''' Color Limit Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myColorLimit As CLimitBox = New CLimitBox

    ''' <summary>
    ''' B/W Limit Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myBwLimit As CLimitBox = New CLimitBox

    ''' <summary>
    ''' Execute Limit Mode Check
    ''' </summary>
    ''' <remarks></remarks>
    Private myExecuteLimitSetting As Boolean = False

    ''' <summary>
    ''' Execute Counter Mode Check
    ''' </summary>
    ''' <remarks></remarks>
    Private myExecuteCounterSetting As Boolean = False

    ''' <summary>
    ''' Clear Counter Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myClearCounterCheck As New CCheckBox

    ''' <summary>
    ''' 全てのオブジェクトの編集結果
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Equals() As Boolean
        Get
            ' And is not short-circuited, so all four Equals getters run every time.
            ' ExecuteLimitSetting and ExecuteCounterSetting are not part of the result, so they
            ' never affect it.
            Return myTotalLimit.Equals And myColorLimit.Equals And myBwLimit.Equals And _
                    myClearCounterCheck.Equals
        End Get
    End Property

    ''' <summary>
    ''' Total Limit Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TotalLimit() As CLimitBox
        Get
            Return myTotalLimit
        End Get
        Set(ByVal Value As CLimitBox)
            ' Assigning a new box replaces the one whose comparison state Equals reads. The
            ' replaced instance's state is no longer consulted.
            myTotalLimit = Value
        End Set
    End Property

    ''' <summary>
    ''' Color Limit Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ColorLimit() As CLimitBox
        Get
            Return myColorLimit
        End Get
        Set(ByVal Value As CLimitBox)
            myColorLimit = Value
        End Set
    End Property

    ''' <summary>
    ''' Black Limit Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BwLimit() As CLimitBox

        Get
            Return myBwLimit
        End Get
        Set(ByVal Value As CLimitBox)
            myBwLimit = Value
        End Set
    End Property

    ''' <summary>
    ''' Clear Counter Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ClearCounterCheck() As CCheckBox
        Get
            Return myClearCounterCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myClearCounterCheck = Value
        End Set
    End Property

    ''' <summary>
    ''' Execute Limit Mode Check
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ExecuteLimitSetting() As Boolean
        Get
            Return myExecuteLimitSetting
        End Get
        Set(ByVal Value As Boolean)
            myExecuteLimitSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Execute Counter Mode Check
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ExecuteCounterSetting() As Boolean
        Get
            Return myExecuteCounterSetting
        End Get
        Set(ByVal Value As Boolean)
            myExecuteCounterSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Limit情報とControl値を比較する
    ''' </summary>
    ''' <param name="objEdit"></param>
    ''' <param name="objList"></param>
    ''' <remarks></remarks>
    Public Sub Compare(ByRef objEdit As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
                       ByVal objList As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
                       ByRef blnEdit As Boolean, _
                       ByVal blnList As Boolean)

        ' Compare runs for every box whatever the Execute flags hold. The flags gate only Move, so
        ' comparison state builds up even when nothing will be copied.
        myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                             objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)

        myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                             objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)

        myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                             objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)

        ' blnEdit is ByRef here, and blnList is ByVal, so only the edit-side flag is exposed to
        ' the check's Compare.
        myClearCounterCheck.Compare(blnEdit, blnList)
    End Sub

    ''' <summary>
    ''' Limit情報とControl値を比較する
    ''' </summary>
    ''' <param name="objEdit"></param>
    ''' <param name="objList"></param>
    ''' <remarks></remarks>
    Public Sub Compare(ByRef objEdit As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, _
                        ByVal objList As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, _
                        ByRef blnEdit As Boolean, _
                        ByVal blnList As Boolean)

        ' This overload does the same steps as the CTrackSetting one for CAuthUserSetting. Keep
        ' the two in step when a limit is added.
        myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                             objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)

        myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                             objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)

        myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                             objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)

        myClearCounterCheck.Compare(blnEdit, blnList)
    End Sub

    ''' <summary>
    ''' Control値にLimit情報を移動する
    ''' </summary>
    ''' <param name="objEdit"></param>
    ''' <param name="objList"></param>
    ''' <remarks></remarks>
    Public Sub Move(ByRef objEdit As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
                     ByVal objList As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
                     ByRef blnEdit As Boolean, _
                     ByRef blnList As Boolean)

        ' Both Execute flags default to False, so Move on a new instance copies nothing until the
        ' caller sets them. The three limit boxes are always copied together or not at all.
        If (myExecuteLimitSetting = True) Then
            myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                                 objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)

            myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                                 objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)

            myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                                 objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
        End If

        ' The clear-counter value is gated on its own flag, independent of the limit flag. blnList
        ' is ByRef here, unlike in Compare, so the result can be written back to the caller.
        If (myExecuteCounterSetting = True) Then
            myClearCounterCheck.Move(blnEdit, blnList)
        End If
    End Sub

    ''' <summary>
    ''' Control値にLimit情報を移動する
    ''' </summary>
    ''' <param name="objEdit"></param>
    ''' <param name="objList"></param>
    ''' <remarks></remarks>
    Public Sub Move(ByRef objEdit As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, _
                    ByVal objList As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, _
                    ByRef blnEdit As Boolean, _
                    ByRef blnList As Boolean)

        ' This overload does the same gating as the CTrackSetting overload for CAuthUserSetting. A
        ' change to one overload needs the same change in the other.
        If (myExecuteLimitSetting = True) Then
            myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                                 objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)

            myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                                 objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)

            myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                                 objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
        End If

        If (myExecuteCounterSetting = True) Then
            myClearCounterCheck.Move(blnEdit, blnList)
        End If
    End Sub


End Class

''' <summary>
''' Refer情報保持クラス
''' </summary>
''' <remarks></remarks>
Public Class CReferSetting

    Public Sub New()
        ' ReDim with 19 gives 20 slots, indices 0 to 19. Compare and Move below only walk the
        ' group lists when they hold exactly 20 entries.
        ReDim myReferGroupCheck(19)
        myReferLevelCombo = New CComboBox
        Dim g As Integer
        ' Every slot gets its own CCheckBox so that Equals, Compare and Move can call into each
        ' slot without meeting Nothing.
        For g = 0 To UBound(myReferGroupCheck)
            myReferGroupCheck(g) = New CCheckBox
        Next
        myReferLevelEnabledCheck = New CCheckBox
        myReferGroupEnabledCheck = New CCheckBox
    End Sub

    ''' <summary>
    ''' Refer Level Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myReferLevelCombo As CComboBox

    ''' <summary>
    ''' Refer Group Setting Checks
    ''' </summary>
    ''' <remarks></remarks>
    Private myReferGroupCheck() As CCheckBox

    ''' <summary>
    ''' Refer Level Enabled Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myReferLevelEnabledCheck As CCheckBox

    ''' <summary>
    ''' Refer Group Enabled Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myReferGroupEnabledCheck As CCheckBox

    ''' <summary>
    ''' 全てのオブジェクトの編集結果
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Equals() As Boolean
        Get
            ' This returns at the first member that differs. The result is True only when all 23
            ' members agree: the level combo, the two enabled checks and the 20 group checks.
            If myReferLevelCombo.Equals = False Then Return False
            If myReferLevelEnabledCheck.Equals = False Then Return False
            If myReferGroupEnabledCheck.Equals = False Then Return False
            Dim i As Integer
            For i = 0 To UBound(myReferGroupCheck)
                If myReferGroupCheck(i).Equals = False Then Return False
            Next

            Return True
        End Get
    End Property

    ''' <summary>
    ''' Refer Level Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReferLevelCombo() As CComboBox
        Get
            Return myReferLevelCombo
        End Get
        Set(ByVal Value As CComboBox)
            myReferLevelCombo = Value
        End Set
    End Property

    ''' <summary>
    ''' Refer Group Setting
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReferGroupCheck(ByVal intIndex As Integer) As CCheckBox
        Get
            ' intIndex must be 0 to 19, or the array access throws IndexOutOfRangeException. A
            ' slot set through the setter is used by Equals, Compare and Move, which all expect it
            ' to hold an instance.
            Return myReferGroupCheck(intIndex)
        End Get
        Set(ByVal Value As CCheckBox)
            ' Assigning a new check to a slot replaces it for Equals, Compare and Move alike. The
            ' array size stays fixed at 20.
            myReferGroupCheck(intIndex) = Value
        End Set
    End Property


    ''' <summary>
    ''' Refer Level Enabled Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReferLevelEnabledCheck() As CCheckBox
        Get
            Return myReferLevelEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myReferLevelEnabledCheck = Value
        End Set
    End Property

    ''' <summary>
    ''' Refer Group Enabled Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReferGroupEnabledCheck() As CCheckBox
        Get
            Return myReferGroupEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myReferGroupEnabledCheck = Value
        End Set
    End Property

    ''' <summary>
    ''' Refer制限情報とControl値を比較する
    ''' </summary>
    ''' <param name="objEdit"></param>
    ''' <param name="objList"></param>
    ''' <remarks></remarks>
    Public Sub Compare(ByRef objEdit As DataObjectV65.Device.UserAuth.Parameter.CUserReferLicence, _
                       ByVal objList As DataObjectV65.Device.UserAuth.Parameter.CUserReferLicence)
        Dim intIndex As Integer

        '>>内部設定チェックボックス比較
        myReferLevelEnabledCheck.Compare(objEdit.ReferLevelSetting.IsEnableReferLevel, _
            objList.ReferLevelSetting.IsEnableReferLevel)
        ' The two enabled checks are compared before the level and group values. Each pair
        ' compares the edited object against the device copy field by field.
        myReferGroupEnabledCheck.Compare(objEdit.ReferGroupSetting.IsEnableReferGroup, _
            objList.ReferGroupSetting.IsEnableReferGroup)

        'Refer Level Combo Box
        myReferLevelCombo.Compare(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

        'Group Refer
        If objEdit.ReferGroupSetting.ReferGroupList.Count - 1 _
            = UBound(myReferGroupCheck) And objList.ReferGroupSetting.ReferGroupList.Count - 1 _
              = UBound(myReferGroupCheck) Then
            ' This runs only when both lists have Count - 1 = UBound, i.e. 20 entries. On any
            ' other size, all group checks keep their earlier state with no error raised. List
            ' position n always maps to check slot n.
            For intIndex = 0 To UBound(myReferGroupCheck)
                myReferGroupCheck(intIndex).Compare(objEdit.ReferGroupSetting.ReferGroupList(intIndex).IsEnable, _
                                                    objList.ReferGroupSetting.ReferGroupList(intIndex).IsEnable)
            Next
        End If


    End Sub

    ''' <summary>
    ''' Refer制限情報とControl値を移動する
    ''' </summary>
    ''' <param name="objEdit"></param>
    ''' <param name="objList"></param>
    ''' <remarks></remarks>
    Public Sub Move(ByRef objEdit As DataObjectV65.Device.UserAuth.Parameter.CUserReferLicence, _
                     ByVal objList As DataObjectV65.Device.UserAuth.Parameter.CUserReferLicence)

        Dim intIndex As Integer

        '>>内部設定チェックボックス移動
        myReferLevelEnabledCheck.Move(objEdit.ReferLevelSetting.IsEnableReferLevel, _
            objList.ReferLevelSetting.IsEnableReferLevel)
        ' Move follows the same order as Compare: the enabled checks first, then the level, then
        ' the group list.
        myReferGroupEnabledCheck.Move(objEdit.ReferGroupSetting.IsEnableReferGroup, _
            objList.ReferGroupSetting.IsEnableReferGroup)

        'Refer Level Combo Box
        myReferLevelCombo.Move(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

        'Group Refer
        If objEdit.ReferGroupSetting.ReferGroupList.Count - 1 _
            = UBound(myReferGroupCheck) And objList.ReferGroupSetting.ReferGroupList.Count - 1 _
             = UBound(myReferGroupCheck) Then
            ' This uses the same 20-entry guard as Compare, so group values are copied only for
            ' lists of the size the checks were compared against. On any other size nothing is
            ' copied.
            For intIndex = 0 To UBound(myReferGroupCheck)
                myReferGroupCheck(intIndex).Move(objEdit.ReferGroupSetting.ReferGroupList(intIndex).IsEnable, _
                                                 objList.ReferGroupSetting.ReferGroupList(intIndex).IsEnable)
            Next
        End If

    End Sub


End Class

''' <summary>
''' Text Box情報保持クラス
''' </summary>
''' <remarks></remarks>
Public Class CTextBox

    ''' <summary>
    ''' チェック状態
    ''' </summary>
    ''' <remarks></remarks>
    Private myCheckState As System.Windows.Forms.CheckState = System.Windows.Forms.CheckState.Unchecked

    ''' <summary>
    ''' 保持するプロパティの編集結果
    ''' </summary>
    ''' <remarks></remarks>
    Private myEquals As Boolean = True

    ''' <summary>
    ''' チェック状態
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CheckState() As System.Windows.Forms.CheckState

        Get
            Return myCheckState
        End Get
        Set(ByVal Value As System.Windows.Forms.CheckState)
            ' This state decides only whether Move copies. It has no effect on Compare or on
            ' Equals.
            myCheckState = Value
        End Set
    End Property

    ''' <summary>
    ''' 保持するプロパティの編集結果
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Equals() As Boolean
        Set(ByVal Value As Boolean)
            ' Setting this to True is the only way to resume comparing after a mismatch. Set it
            ' before each new round of Compare calls, or earlier differences keep the field blank.
            myEquals = Value
        End Set
        Get
            Return myEquals
        End Get
    End Property


    ''' <summary>
    ''' Enabledを返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Enabled() As Boolean
        Get
            ' Enabled always gives the same value as Equals, so the text field counts as enabled
            ' only while every compared value has matched.
            Return myEquals
        End Get
    End Property

    ''' <summary>
    ''' 情報とテキストボックスの比較を行う。
    ''' </summary>
    ''' <param name="strEdit">編集結果を返す。: Text That Edited</param>
    ''' <param name="strList">本体情報: Text That Read</param>
    ''' <remarks></remarks>
    Public Sub Compare(ByRef strEdit As String, ByVal strList As String)
        ' Once any comparison has differed, myEquals stays False and later calls do nothing. Only
        ' the Equals setter can set it back to True. For example, Compare("abc", "abc") keeps
        ' "abc". Then Compare("abc", "xyz") clears the edit text and sets False. A third call with
        ' any strings leaves both unchanged.
        If myEquals = True Then
            If strList <> strEdit Then
                ' The edit text is blanked rather than set to either value, so a field shared by
                ' differing sources starts empty. strEdit is ByRef, so the caller's variable is
                ' the one cleared.
                strEdit = ""
                myEquals = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' テキストボックスの情報を対象の文字列に移動する。
    ''' </summary>
    ''' <param name="strEdit">移動元: Text That Edited</param>
    ''' <param name="strList">移動先: Text That Read</param>
    ''' <remarks></remarks>
    Public Sub Move(ByRef strEdit As String, ByRef strList As String)
        ' Only Checked copies the value. Indeterminate and Unchecked both leave strList as read
        ' from the device. Despite the names, strEdit is the source and strList is the ByRef
        ' destination.
        If myCheckState = System.Windows.Forms.CheckState.Checked Then
            strList = strEdit
        End If
    End Sub

End Class

''' <summary>
''' Track編集状態情報保持クラス
''' </summary>
''' <remarks></remarks>
Public Class CTrackEditState

    ''' <summary>
    ''' Password情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myPasswordText As New CTextBox

    ''' <summary>
    ''' Track Info情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myTrackInfoText As New CTextBox

    ''' <summary>
    ''' Color Enabled Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myColorEnabledCheck As New CCheckBox

    ''' <summary>
    ''' Mono Enabled Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myBwEnabledCheck As New CCheckBox

    ''' <summary>
    ''' Color Enabled Setting (Send)
    ''' </summary>
    ''' <remarks></remarks>
    Private myColorSendEnabledCheck As New CCheckBox

    ''' <summary>
    ''' Limit情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myLimitSetting As New CLimitSetting

    ''' <summary>
    ''' Box情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myBoxLimitSetting As New CBoxLimitSetting

    ''' <summary>
    ''' Account Stop Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myAccountStop As New CCheckBox

    ''' <summary>
    ''' Copy Custom Pattern Enable Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myCopyCustomPatternEnable As New CCheckBox

    ''' <summary>
    ''' Scan Custom Pattern Enable Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myScanCustomPatternEnable As New CCheckBox

    ''' <summary>
    ''' Copy Custom Pattern Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myCopyCustomPattern As New CComboBox

    ''' <summary>
    ''' Scan Custom Pattern Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myScanCustomPattern As New CComboBox

    ''' <summary>
    ''' Copy Enabled Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myCopyEnabledCheck As New CComboBox

    ''' <summary>
    ''' Scan Enabled Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myScanEnabledCheck As New CComboBox

    ''' <summary>
    ''' Fax Enabled Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myFaxEnabledCheck As New CComboBox

    ''' <summary>
    ''' Print Enabled Setting
    ''' </summary>
    ''' <remarks></remarks>
    Private myPrintEnabledCheck As New CComboBox

    ''' <summary>
    ''' Print Enabled Setting (Send)
    ''' </summary>
    ''' <remarks></remarks>
    Private myPrintSendEnabledCheck As New CComboBox

    ''' <summary>
    ''' Password情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PasswordText() As CTextBox
        Get
            Return myPasswordText
        End Get
        Set(ByVal Value As CTextBox)
            ' A replaced CTextBox takes its own Equals and CheckState with it. What the previous
            ' instance had gathered is not carried over.
            myPasswordText = Value
        End Set
    End Property

    ''' <summary>
    ''' Track Info情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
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
    ''' Color Enabled Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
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
    ''' Mono Enabled Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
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
    ''' Color Enabled Setting (Send)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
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
    ''' Limit情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LimitSetting() As CLimitSetting
        Get
            Return myLimitSetting
        End Get
        Set(ByVal Value As CLimitSetting)
            ' This replaces the whole limit group, including its Execute flags, which Move reads
            ' when copying limits and counters.
            myLimitSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Box情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BoxLimitSetting() As CBoxLimitSetting
        Get
            Return myBoxLimitSetting
        End Get
        Set(ByVal Value As CBoxLimitSetting)
            myBoxLimitSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Account Stop Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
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
    ''' Copy Custom Pattern Enable Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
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
    ''' Scan Custom Pattern Enable Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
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
    ''' Copy Custom Pattern Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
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
    ''' Scan Custom Pattern Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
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
    ''' Copy Enabled Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CopyEnabledCheck() As CComboBox
        Get
            Return myCopyEnabledCheck
        End Get
        Set(ByVal Value As CComboBox)
            myCopyEnabledCheck = Value
        End Set
    End Property

    ''' <summary>
    ''' Scan Enabled Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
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
    ''' Fax Enabled Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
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
    ''' Print Enabled Setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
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
    ''' Print Enabled Setting (Send)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PrintSendEnabledCheck() As CComboBox
        Get
            Return myPrintSendEnabledCheck
        End Get
        Set(ByVal Value As CComboBox)
            myPrintSendEnabledCheck = Value
        End Set
    End Property
End Class
End Namespace
