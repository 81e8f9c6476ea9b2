' Holds the state of each control in the authentication settings windows, so that one edit buffer
' can be checked against stored setting objects and then written back into them. Each
' control-state object offers Compare, which takes an edited value and a stored value, and Move,
' which copies the edited value into the stored one. CTextBox, whose code is shown here, clears
' its Equals flag and blanks the edit value on the first mismatch, and its Move copies only while
' it is checked. CLimitSetting and CReferSetting pass these calls on to their child controls in a
' fixed order, and CLimitSetting's Move is also gated by two flags the caller sets.
' CTrackEditState only groups control-state objects for the track-user window and has no logic of
' its own.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter
#Region "パスワードセットアップウィンドウ画面制御情報"
    ''' <summary>
    ''' Control state for the print-limit area: three limit rows (total, colour, black-and-white)
    ''' plus the counter-clear check box. Compare and Move give each row the IsLimitOn/Limit pair of
    ''' its own sub-object, from both the edited and the stored setting objects. The counter-clear
    ''' box instead gets the separate Boolean pair that the caller passes in.
    ''' </summary>
    Public Class CLimitSetting
        ''' <summary>トータルプリントリミット行の制御情報</summary>
        Private myTotalLimit As New CLimitBox

        ''' <summary>カラーTotalプリント数リミット行の制御情報</summary>
        Private myColorLimit As New CLimitBox

        ''' <summary>白黒Totalプリント数リミット行の制御情報</summary>
        Private myBwLimit As New CLimitBox

        ''' <summary>カウンタークリアチェックボックスの制御情報</summary>
        Private myClearCounterCheck As New CCheckBox

        ''' <summary>リミットの変更が行われたか判断する</summary>
        Private myExecuteLimitSetting As Boolean = False

        ''' <summary>カウンターの変更が行われたか判断する</summary>
        Private myExecuteCounterSetting As Boolean = False

        ''' <summary>
        ''' True only when all four child controls report Equals. For example, if only the colour
        ''' row has seen a differing value, the result is False.
        ''' </summary>
        Public ReadOnly Property Equals() As Boolean
            Get
                ' And, not AndAlso, is used here, so every child's Equals getter is read even
                ' after one has already returned False.
                Return myTotalLimit.Equals _
                       And myColorLimit.Equals _
                       And myBwLimit.Equals _
                       And myClearCounterCheck.Equals
            End Get
        End Property

        ''' <summary>
        ''' トータルプリントリミット行の制御情報のプロパティ
        ''' </summary>
        ''' <returns>トータルプリントリミット行の制御情報</returns>
        Public Property TotalLimit() As CLimitBox
            Get
                Return myTotalLimit
            End Get
            Set(ByVal Value As CLimitBox)
                myTotalLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' カラーTotalプリント数リミット行の制御情報のプロパティ
        ''' </summary>
        ''' <returns>カラーTotalプリント数リミット行の制御情報</returns>
        Public Property ColorLimit() As CLimitBox
            Get
                Return myColorLimit
            End Get
            Set(ByVal Value As CLimitBox)
                myColorLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' 白黒Totalプリント数リミット行の制御情報のプロパティ
        ''' </summary>
        ''' <returns>白黒Totalプリント数リミット行の制御情報</returns>
        Public Property BwLimit() As CLimitBox
            Get
                Return myBwLimit
            End Get
            Set(ByVal Value As CLimitBox)
                myBwLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' カウンタークリアチェックボックスの制御情報のプロパティ
        ''' </summary>
        ''' <returns>カウンタークリアチェックボックスの制御情報</returns>
        Public Property ClearCounterCheck() As CCheckBox
            Get
                Return myClearCounterCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myClearCounterCheck = Value
            End Set
        End Property

        ''' <summary>リミットの変更が行われたか判断するプロパティ</summary>
        Public Property ExecuteLimitSetting() As Boolean
            Get
                Return myExecuteLimitSetting
            End Get
            Set(ByVal Value As Boolean)
                ' This flag starts False, so Move leaves all three limit rows untouched until the
                ' caller sets it True.
                myExecuteLimitSetting = Value
            End Set
        End Property

        ''' <summary>カウンターの変更が行われたか判断するプロパティ</summary>
        Public Property ExecuteCounterSetting() As Boolean
            Get
                Return myExecuteCounterSetting
            End Get
            Set(ByVal Value As Boolean)
                ' This flag also starts False and separately gates the counter-clear move, so the
                ' limits and the counter can be written back independently of each other.
                myExecuteCounterSetting = Value
            End Set
        End Property


        ''' <summary>
        ''' クラスの比較関数
        ''' </summary>
        ''' <param name="objEdit">比較するクラス</param>
        ''' <param name="objList">設定値クラス</param>
        Public Sub Compare(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting, _
        ByRef blnEdit As Boolean, ByVal blnList As Boolean)
            ' Each row is compared against its own sub-object of the edited and stored settings.
            ' ExecuteLimitSetting and ExecuteCounterSetting play no part in Compare; they only
            ' affect Move.
            myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                    objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
            myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                    objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
            myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                    objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            ' The counter-clear state is not read from the setting objects. The caller supplies it
            ' as blnEdit for the edit buffer and blnList for the stored value.
            myClearCounterCheck.Compare(blnEdit, blnList)
        End Sub

        ''' <summary>
        ''' ユーザーリスト用
        ''' クラスの比較関数
        ''' </summary>
        ''' <param name="objEdit">比較するクラス</param>
        ''' <param name="objList">設定値クラス</param>
        Public Sub Compare(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting, _
        ByRef blnEdit As Boolean, ByVal blnList As Boolean)
            ' This overload has the same body as the CTrackSetting overload but takes
            ' CAuthUserSetting objects. A change to either overload needs the matching change in
            ' the other.
            myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                    objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
            myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                    objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
            myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                    objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            myClearCounterCheck.Compare(blnEdit, blnList)
        End Sub


        ''' <summary>
        ''' クラスの移動関数
        ''' </summary>
        ''' <param name="objEdit">移動元のクラス</param>
        ''' <param name="objList">移動先のクラス</param>
        Public Sub Move(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting, _
        ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            ' Example: with ExecuteLimitSetting True and ExecuteCounterSetting False, all three
            ' limit rows are moved and the counter-clear pair is left as it was.
            If myExecuteLimitSetting = True Then
                myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                        objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
                myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                        objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
                myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                        objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            End If
            If myExecuteCounterSetting = True Then
                ' blnList is ByRef here, unlike in Compare, so the child Move is able to hand a
                ' new stored counter-clear value back to the caller.
                myClearCounterCheck.Move(blnEdit, blnList)
            End If
        End Sub

        ''' <summary>
        ''' ユーザーリスト用
        ''' クラスの移動関数
        ''' </summary>
        ''' <param name="objEdit">移動元のクラス</param>
        ''' <param name="objList">移動先のクラス</param>
        Public Sub Move(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting, _
        ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            ' This overload is gated by the same two flags and in the same order as the
            ' CTrackSetting overload, so keep the two in step.
            If myExecuteLimitSetting = True Then
                myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                        objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
                myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                        objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
                myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
                        objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
            End If
            If myExecuteCounterSetting = True Then
                myClearCounterCheck.Move(blnEdit, blnList)
            End If
        End Sub



    End Class


    ''' <summary>
    ''' ユーザー参照権設定領域制御情報
    ''' </summary>
    Public Class CReferSetting
        ''' <summary>参照レベルコンボボックスの制御情報</summary>
        Private myReferLevelCombo As New CComboBox

        ''' <summary>参照グループ設定のチェックボックスの制御情報（0-19）</summary>
        Private myReferGroupCheck(19) As CCheckBox

        ''' <summary>参照レベルの有効（無効）設定の制御情報</summary>
        Private myReferLevelEnabledCheck As New CCheckBox

        ''' <summary>参照グループの有効（無効）設定の制御情報</summary>
        Private myReferGroupEnabledCheck As New CCheckBox

        ''' <summary>
        ''' Array elements of a class type start as Nothing, so each of the 20 slots (indices 0 to
        ''' 19) gets its own CCheckBox here. Without this loop, Equals, Compare and Move would raise
        ''' NullReferenceException at the first group slot.
        ''' </summary>
        Public Sub New()
            Dim intIndex As Integer
            For intIndex = 0 To UBound(myReferGroupCheck)
                myReferGroupCheck(intIndex) = New CCheckBox
            Next
        End Sub

        ''' <summary>
        ''' Checks the level combo, then the level-enabled box, then the group-enabled box, then the
        ''' 20 group boxes in index order, and returns False at the first one that is not equal. The
        ''' result is True only when all 23 controls report equal.
        ''' </summary>
        Public ReadOnly Property Equals() As Boolean
            Get
                If myReferLevelCombo.Equals = False Then
                    Return False
                End If
                If myReferLevelEnabledCheck.Equals = False Then
                    Return False
                End If
                If myReferGroupEnabledCheck.Equals = False Then
                    Return False
                End If
                For intIndex As Integer = 0 To UBound(myReferGroupCheck)
                    If myReferGroupCheck(intIndex).Equals = False Then
                        Return False
                    End If
                Next
                Return True
            End Get
        End Property

        ''' <summary>
        ''' 参照レベルコンボボックスの制御情報のプロパティ
        ''' </summary>
        ''' <returns>参照レベルコンボボックスの制御情報</returns>
        Public Property ReferLevelCombo() As CComboBox
            Get
                Return myReferLevelCombo
            End Get
            Set(ByVal Value As CComboBox)
                myReferLevelCombo = Value
            End Set
        End Property

        ''' <summary>
        ''' 参照グループ設定のチェックボックスの制御情報（0-19）のプロパティ
        ''' </summary>
        ''' <param name="intIndex">配列位置</param> 
        ''' <returns>参照チェックボックスの制御情報</returns>
        Public Property ReferGroupCheck(ByVal intIndex As Integer) As CCheckBox
            Get
                ' intIndex must lie between 0 and 19; any other value raises
                ' IndexOutOfRangeException from the array.
                Return myReferGroupCheck(intIndex)
            End Get
            Set(ByVal Value As CCheckBox)
                ' The array length stays fixed at 20. Assigning Nothing to a slot would make
                ' Equals, Compare and Move throw when they reach that index.
                myReferGroupCheck(intIndex) = Value
            End Set
        End Property

        ''' <summary>
        ''' 参照レベルの有効（無効）設定の制御情報のプロパティ
        ''' </summary>
        ''' <returns>参照レベルの有効（無効）設定の制御情報</returns>
        Public Property ReferLevelEnabledCheck() As CCheckBox
            Get
                Return myReferLevelEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myReferLevelEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        ''' 参照グループの有効（無効）設定の制御情報のプロパティ
        ''' </summary>
        ''' <returns>参照グループの有効（無効）設定の制御情報</returns>
        Public Property ReferGroupEnabledCheck() As CCheckBox
            Get
                Return myReferGroupEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myReferGroupEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        ''' クラスの比較関数
        ''' </summary>
        ''' <param name="objEdit">比較するクラス</param>
        ''' <param name="objList">設定値クラス</param>
        Public Sub Compare(ByRef objEdit As CUserReferLicence, ByVal objList As CUserReferLicence)
            ' The two enable flags and the level are compared first, whatever the group lists
            ' contain.
            myReferLevelEnabledCheck.Compare(objEdit.ReferLevelSetting.IsEnableReferLevel, objList.ReferLevelSetting.IsEnableReferLevel)

            myReferGroupEnabledCheck.Compare(objEdit.ReferGroupSetting.IsEnableReferGroup, objList.ReferGroupSetting.IsEnableReferGroup)

            myReferLevelCombo.Compare(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

            ' The group boxes are compared only when both lists hold exactly 20 entries, that is,
            ' Count - 1 equals the upper bound 19. Example: if the stored list has 10 entries, 10
            ' - 1 = 9 is not 19, so no group box is compared. Entry i of each list always pairs
            ' with box i.
            If _
                (objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck)) And _
                (objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck)) Then

                For intIndex As Integer = 0 To UBound(myReferGroupCheck)
                    myReferGroupCheck(intIndex).Compare(objEdit.ReferGroupSetting.ReferGroupList.Item(intIndex).IsEnable, _
                                                        objList.ReferGroupSetting.ReferGroupList.Item(intIndex).IsEnable)
                Next

            End If

        End Sub

        ''' <summary>
        ''' クラスの移動関数
        ''' </summary>
        ''' <param name="objEdit">移動元のクラス</param>
        ''' <param name="objList">移動先のクラス</param>
        Public Sub Move(ByRef objEdit As CUserReferLicence, ByVal objList As CUserReferLicence)
            ' Move follows the same order as Compare: both enable flags first, then the level,
            ' then the group boxes.
            myReferLevelEnabledCheck.Move(objEdit.ReferLevelSetting.IsEnableReferLevel, objList.ReferLevelSetting.IsEnableReferLevel)

            myReferGroupEnabledCheck.Move(objEdit.ReferGroupSetting.IsEnableReferGroup, objList.ReferGroupSetting.IsEnableReferGroup)

            myReferLevelCombo.Move(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

            ' This is the same 20-entry guard as in Compare. If the list lengths do not fit, every
            ' group box is skipped, while the flags and level above have already been moved.
            If _
                (objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck)) And _
                (objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck)) Then

                For intIndex As Integer = 0 To UBound(myReferGroupCheck)
                    myReferGroupCheck(intIndex).Move(objEdit.ReferGroupSetting.ReferGroupList.Item(intIndex).IsEnable, _
                                                        objList.ReferGroupSetting.ReferGroupList.Item(intIndex).IsEnable)
                Next

            End If

        End Sub
    End Class

    ''' <summary>趣旨CTextBox</summary>
    Public Class CTextBox

        ''' <summary>現CheckBoxの状態</summary>
        Private myCheckState As CheckState

        ''' <summary>趣旨等価性</summary>
        Private myEquals As Boolean

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            '初期化
            myCheckState = CheckState.Unchecked
            ' A new instance starts equal and unchecked, so the first Compare can still detect a
            ' mismatch, and Move copies nothing until CheckState is set to Checked.
            myEquals = True
        End Sub

        ''' <summary>現CheckBoxの状態のプロパティ</summary>
        ''' <value>現CheckBoxの状態</value>
        ''' <returns>現CheckBoxの状態</returns>
        Public Property CheckState() As CheckState
            Get
                Return myCheckState
            End Get
            Set(ByVal Value As CheckState)
                myCheckState = Value
            End Set
        End Property

        ''' <summary>趣旨等価性のプロパティ</summary>
        ''' <value>趣旨等価性</value>
        ''' <returns>趣旨等価性</returns>
        Public Property Equals() As Boolean
            Get
                Return myEquals
            End Get
            Set(ByVal Value As Boolean)
                myEquals = Value
            End Set
        End Property

        ''' <summary>現TextBoxの状態のプロパティ</summary>
        ''' <returns>現TextBoxの状態</returns>
        Public ReadOnly Property Enabled() As Boolean
            Get
                ' Returns the same flag as Equals, so it is True exactly until a Compare has found
                ' a differing value.
                Return myEquals
            End Get
        End Property

        ''' <summary>クラスの比較関数</summary>
        ''' <param name="strEdit">制御する値</param>
        ''' <param name="strList">設定値</param>
        Public Sub Compare(ByRef strEdit As String, ByVal strList As String)
            ' Once a mismatch has been seen, every later call does nothing, so comparing never
            ' brings Equals back to True. Example: edit "abc" with list "abc" changes nothing. A
            ' following call with list "xyz" clears the edit value and sets Equals to False. Any
            ' call after that leaves its edit value as passed.
            If myEquals = True Then
                If strList <> strEdit Then
                    strEdit = ""
                    myEquals = False
                End If
            End If
        End Sub

        ''' <summary>クラスの移動関数</summary>
        ''' <param name="strEdit">制御する値（移動元）</param>
        ''' <param name="strList">制御する値（移動先）</param>
        Public Sub Move(ByRef strEdit As String, ByRef strList As String)
            ' Only Checked copies; Unchecked and Indeterminate leave strList as it was. Move does
            ' not look at Equals, so an edit value cleared by Compare is still copied when the box
            ' is checked. The enumeration is written with its namespace, which keeps it apart from
            ' this class's own CheckState property.
            If myCheckState = Windows.Forms.CheckState.Checked Then
                strList = strEdit
            End If
        End Sub
    End Class

    ''' <summary>トラックユーザー設定用ウィンドウ制御情報</summary>
    Public Class CTrackEditState

        ''' <summary>パスワード欄テキストボックスの制御情報</summary>
        Private myPasswordText As New CTextBox

        ''' <summary>グループ/Box番号/#/@まで含むユーザー情報のテキストボックスの制御情報</summary>
        Private myTrackInfoText As New CTextBox

        ''' <summary>カラー使用許可レベル（ON,OFF）チェックボックスの制御情報</summary>
        Private myColorEnabledCheck As New CCheckBox

        ''' <summary>白黒使用許可レベル（ON,OFF）チェックボックスの制御情報</summary>
        Private myBwEnabledCheck As New CCheckBox

        ''' <summary>カラー送信使用許可（NA_PL版対応）チェックボックスの制御情報</summary>
        Private myColorSendEnabledCheck As New CCheckBox

        ''' <summary>プリントリミット設定領域の制御情報</summary>
        Private myLimitSetting As New CLimitSetting

        ''' <summary>FAX/Boxリミット設定領域の制御情報</summary>
        Private myBoxLimitSetting As New CBoxLimitSetting

        ''' <summary>アカウント停止チェックボックスの制御情報</summary>
        Private myAccountStop As New CCheckBox

        ''' <summary>コピー機能カスタムパターン使用有（無）設定チェックボックスの制御情報</summary>
        Private myCopyCustomPatternEnable As New CCheckBox
        ''' <summary>スキャン機能カスタムパターン使用有（無）設定チェックボックスの制御情報</summary>
        Private myScanCustomPatternEnable As New CCheckBox
        ''' <summary>コピー機能カスタムパターン選択コンボボックスの制御情報</summary>
        Private myCopyCustomPattern As New CComboBox
        ''' <summary>スキャン機能カスタムパターン選択コンボボックスの制御情報</summary>
        Private myScanCustomPattern As New CComboBox

        ''' <summary>アプリケーション使用有（無）設定</summary>
        Private myAppCopyEnabled As New CComboBox
        ''' <summary>
        ''' Scan, fax and print use the same combo-box control state as copy. They are exposed as
        ''' ScanEnabledCheck, FaxEnabledCheck and PrintEnabledCheck.
        ''' </summary>
        Private myAppScanEnabled As New CComboBox
        Private myAppFaxEnabled As New CComboBox
        Private myAppPrintEnabled As New CComboBox

        '2009/02/06 Add Start -------------------------------------------------
        ''' <summary>
        ''' 印刷機能/印刷機能(登録名)の制御情報
        ''' </summary>
        Private myPrintSendEnabledCheck As New CComboBox
        '-------------------------------------------------- Add End 2009/02/06

        ''' <summary>
        ''' パスワード欄テキストボックスの制御情報のプロパティ
        ''' </summary>
        ''' <returns>パスワード欄テキストボックスの制御情報</returns>
        Public Property PasswordText() As CTextBox
            Get
                ' Each field of this class is created with New at construction, so every getter
                ' returns an object unless a caller has assigned Nothing through a setter.
                Return myPasswordText
            End Get
            Set(ByVal Value As CTextBox)
                myPasswordText = Value
            End Set
        End Property

        ''' <summary>
        ''' グループ/Box番号/#/@まで含むユーザー情報のテキストボックスの制御情報のプロパティ
        ''' </summary>
        ''' <returns>グループ/Box番号/#/@まで含むユーザー情報のテキストボックスの制御情報</returns>
        Public Property TrackInfoText() As CTextBox
            Get
                Return myTrackInfoText
            End Get
            Set(ByVal Value As CTextBox)
                myTrackInfoText = Value
            End Set
        End Property

        ''' <summary>
        ''' カラー使用許可レベル（ON,OFF）チェックボックスの制御情報のプロパティ
        ''' </summary>
        ''' <returns>カラー使用許可レベル（ON,OFF）チェックボックスの制御情報</returns>
        Public Property ColorEnabledCheck() As CCheckBox
            Get
                Return myColorEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myColorEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        ''' 白黒使用許可レベル（ON,OFF）チェックボックスの制御情報のプロパティ
        ''' </summary>
        ''' <returns>白黒使用許可レベル（ON,OFF）チェックボックスの制御情報</returns>
        Public Property BwEnabledCheck() As CCheckBox
            Get
                Return myBwEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myBwEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        ''' カラー送信使用許可（NA_PL版対応）チェックボックスの制御情報のプロパティ
        ''' </summary>
        ''' <returns>カラー送信使用許可（NA_PL版対応）チェックボックスの制御情報</returns>
        ''' <remarks>add NAPl 2008.10.08</remarks>
        Public Property ColorSendEnabledCheck() As CCheckBox
            Get
                Return myColorSendEnabledCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myColorSendEnabledCheck = Value
            End Set
        End Property

        ''' <summary>
        ''' プリントリミット設定領域の制御情報のプロパティ
        ''' </summary>
        ''' <returns>プリントリミット設定領域の制御情報</returns>
        Public Property LimitSetting() As CLimitSetting
            Get
                ' Returns the CLimitSetting instance held here, not a copy. Setting its Execute
                ' flags, or calling Compare and Move through this property, therefore acts on this
                ' window's state.
                Return myLimitSetting
            End Get
            Set(ByVal Value As CLimitSetting)
                myLimitSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' FAX/Boxリミット設定領域の制御情報のプロパティ
        ''' </summary>
        ''' <returns>FAX/Boxリミット設定領域の制御情報</returns>
        Public Property BoxLimitSetting() As CBoxLimitSetting
            Get
                ' Returns the CBoxLimitSetting instance held here, so changes made through the
                ' property stay with this window's state.
                Return myBoxLimitSetting
            End Get
            Set(ByVal Value As CBoxLimitSetting)
                myBoxLimitSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' アカウント停止チェックボックスの制御情報のプロパティ
        ''' </summary>
        ''' <returns>アカウント停止チェックボックスの制御情報</returns>
        Public Property AccountStopSetting() As CCheckBox
            Get
                ' The property is named AccountStopSetting, but it reads and writes the field
                ' myAccountStop.
                Return myAccountStop
            End Get
            Set(ByVal Value As CCheckBox)
                myAccountStop = Value
            End Set
        End Property

        ''' <summary>
        ''' コピー機能カスタムパターン使用有（無）設定チェックボックスの制御情報のプロパティ
        ''' </summary>
        ''' <returns>コピー機能カスタムパターン使用有（無）設定チェックボックスの制御情報</returns>
        Public Property CopyCustomPatternEnable() As CCheckBox
            Get
                Return myCopyCustomPatternEnable
            End Get
            Set(ByVal Value As CCheckBox)
                myCopyCustomPatternEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャン機能カスタムパターン使用有（無）設定チェックボックスの制御情報のプロパティ
        ''' </summary>
        ''' <returns>スキャン機能カスタムパターン使用有（無）設定チェックボックスの制御情報</returns>
        Public Property ScanCustomPatternEnable() As CCheckBox
            Get
                Return myScanCustomPatternEnable
            End Get
            Set(ByVal Value As CCheckBox)
                myScanCustomPatternEnable = Value
            End Set
        End Property


        ''' <summary>
        ''' コピー機能カスタムパターン選択コンボボックスの制御情報のプロパティ
        ''' </summary>
        ''' <returns>コピー機能カスタムパターン選択コンボボックスの制御情報</returns>
        Public Property CopyCustomPattern() As CComboBox
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal Value As CComboBox)
                myCopyCustomPattern = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャン機能カスタムパターン選択コンボボックスの制御情報のプロパティ
        ''' </summary>
        ''' <returns>スキャン機能カスタムパターン選択コンボボックスの制御情報</returns>
        Public Property ScanCustomPattern() As CComboBox
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal Value As CComboBox)
                myScanCustomPattern = Value
            End Set
        End Property

        ''' <summary>
        ''' コピーアプリケーション使用有（無）設定コンボボックスの制御情報のプロパティ
        ''' </summary>
        Public Property CopyEnabledCheck() As CComboBox
            Get
                ' CopyEnabledCheck returns the combo-box state kept in myAppCopyEnabled. The Scan,
                ' Fax and Print properties below map to myAppScanEnabled, myAppFaxEnabled and
                ' myAppPrintEnabled in the same way.
                Return myAppCopyEnabled
            End Get
            Set(ByVal Value As CComboBox)
                myAppCopyEnabled = Value
            End Set
        End Property
        ''' <summary>
        ''' スキャンアプリケーション使用有（無）設定コンボボックスの制御情報のプロパティ
        ''' </summary>
        Public Property ScanEnabledCheck() As CComboBox
            Get
                Return myAppScanEnabled
            End Get
            Set(ByVal Value As CComboBox)
                myAppScanEnabled = Value
            End Set
        End Property
        ''' <summary>
        ''' Faxアプリケーション使用有（無）設定コンボボックスの制御情報のプロパティ
        ''' </summary>
        Public Property FaxEnabledCheck() As CComboBox
            Get
                Return myAppFaxEnabled
            End Get
            Set(ByVal Value As CComboBox)
                myAppFaxEnabled = Value
            End Set
        End Property
        ''' <summary>
        ''' 印刷アプリケーション使用有（無）設定コンボボックスの制御情報のプロパティ
        ''' </summary>
        Public Property PrintEnabledCheck() As CComboBox
            Get
                Return myAppPrintEnabled
            End Get
            Set(ByVal Value As CComboBox)
                myAppPrintEnabled = Value
            End Set
        End Property

        '2009/02/06 Add Start -------------------------------------------------
        ''' <summary>
        ''' 印刷機能/印刷機能(登録名)の制御情報のプロパティ
        ''' </summary>
        Public Property PrintSendEnabledCheck() As CComboBox
            Get
                ' Like the application properties above, this property holds a CComboBox, not a
                ' CCheckBox.
                Return myPrintSendEnabledCheck
            End Get
            Set(ByVal Value As CComboBox)
                myPrintSendEnabledCheck = Value
            End Set
        End Property
        '-------------------------------------------------- Add End 2009/02/06

    End Class
#End Region
End Namespace
