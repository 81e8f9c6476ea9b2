' Tracks, for the Track and User authentication setting dialogs, whether each control's value
' agrees with the values in a dialog list and copies edited values back into that list. CTextBox
' keeps the pattern in its own code: Compare keeps an equality flag that, once cleared, stays
' cleared and blanks the caller's edit string, and Move writes the edit string into the list
' string only when the control is Checked. CLimitSetting and CReferSetting each group several
' control wrappers and pass the matching fields of an edit object and a list object to every
' wrapper's Compare or Move. Their Equals properties combine the wrappers' Equals values.
' CTrackEditState and CUserEditState only hold one wrapper per dialog control, each created when
' the state object is constructed.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter


    ''' <summary>Limitコントロールの情報を保持します。</summary>
    Public Class CLimitSetting

        ''' <summary>Total印刷ページ数コントロールの情報を保持します。</summary>
        Private myTotalLimit As New CLimitBox
        ''' <summary>Color印刷ページ数コントロールの情報を保持します。</summary>
        Private myColorLimit As New CLimitBox
        ''' <summary>Black印刷ページ数コントロールの情報を保持します。</summary>
        Private myBwLimit As New CLimitBox
        ''' <summary>カウンタクリアコントロールの情報を保持します。</summary>
        Private myClearCounterCheck As New CCheckBox
        ''' <summary>Limit系コントロールを有効にするよう設定されているか否か</summary>
        Private myExecuteLimitSetting As Boolean = False
        ''' <summary>カウンタークリア系コントロールを有効にするよう設定されているか否か</summary>
        Private myExecuteCounterSetting As Boolean = False

        ''' <summary>すべてのコントロールが、リストの値と等しいか否かを取得します。</summary>
        Public ReadOnly Property Equals() As Boolean
            Get
                ' The plain And is not short-circuiting, so all four Equals getters run even after
                ' one returns False; the result is True only when the three limit boxes and the
                ' counter check box all report equal. The two Execute flags play no part here.
                Return myTotalLimit.Equals And myColorLimit.Equals And myBwLimit.Equals And _
                       myClearCounterCheck.Equals
            End Get
        End Property

        ''' <summary>Total印刷ページ数コントロールの情報を取得または設定します。</summary>
        Public Property TotalLimit() As CLimitBox
            Get
                Return myTotalLimit
            End Get
            Set(ByVal value As CLimitBox)
                ' Assigning a new box replaces the instance that Compare, Move and Equals use, so
                ' any state built up in the old instance is no longer consulted.
                myTotalLimit = value
            End Set
        End Property
        ''' <summary>Color印刷ページ数コントロールの情報を取得または設定します。</summary>
        Public Property ColorLimit() As CLimitBox
            Get
                Return myColorLimit
            End Get
            Set(ByVal value As CLimitBox)
                myColorLimit = value
            End Set
        End Property
        ''' <summary>Black印刷ページ数コントロールの情報を取得または設定します。</summary>
        Public Property BwLimit() As CLimitBox
            Get
                Return myBwLimit
            End Get
            Set(ByVal value As CLimitBox)
                myBwLimit = value
            End Set
        End Property
        ''' <summary>カウンタクリアコントロールの情報を取得または設定します。</summary>
        Public Property ClearCounterCheck() As CCheckBox
            Get
                Return myClearCounterCheck
            End Get
            Set(ByVal value As CCheckBox)
                myClearCounterCheck = value
            End Set
        End Property

        ''' <summary>Limit系コントロールを有効にするよう設定されているか否かの値を取得または設定します。</summary>
        Public Property ExecuteLimitSetting() As Boolean
            Get
                Return myExecuteLimitSetting
            End Get
            Set(ByVal value As Boolean)
                ' This flag gates only Move. Compare and Equals ignore it. Because it starts
                ' False, the limit boxes are never moved until a caller sets it True.
                myExecuteLimitSetting = value
            End Set
        End Property

        ''' <summary>カウンタークリア系コントロールを有効にするよう設定されているか否かの値を取得または設定します。</summary>
        Public Property ExecuteCounterSetting() As Boolean
            Get
                Return myExecuteCounterSetting
            End Get
            Set(ByVal value As Boolean)
                ' This flag works independently of ExecuteLimitSetting and also starts False, so
                ' the clear-counter check box is skipped in Move until it is set.
                myExecuteCounterSetting = value
            End Set
        End Property

        ''' <summary>コントロールの状態と、ダイアログリストの情報を比較します。</summary>
        ''' <param name="objEdit">コントロールの情報を比較します。</param>
        ''' <param name="objList">ダイアログリストの情報を比較します。</param>
        ''' <param name="blnEdit">コントロールの情報で編集されているか否かを表します。</param>
        ''' <param name="blnList">ダイアログリストの情報で編集されているか否かを表します。</param>
        Public Sub Compare(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting, ByRef blnEdit As Boolean, _
                           ByVal blnList As Boolean)
            ' Each limit box receives the edit entry's on flag and limit together with the list
            ' entry's on flag and limit. The order is the same for total, color and black. Unlike
            ' Move, these calls are not gated by the Execute flags, so Equals always reflects all
            ' four items.
            myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                                 objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
            myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                                 objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
            myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, _
                              objList.BwPrint.Limit)
            ' blnEdit is passed by reference and blnList by value, so only the caller's edit flag
            ' can be changed by the check box's Compare.
            myClearCounterCheck.Compare(blnEdit, blnList)
        End Sub

        ''' <summary>コントロールの状態と、ダイアログリストの情報を比較します。</summary>
        ''' <param name="objEdit">コントロールの情報を比較します。</param>
        ''' <param name="objList">ダイアログリストの情報を比較します。</param>
        ''' <param name="blnEdit">コントロールの情報で編集されているか否かを表します。</param>
        ''' <param name="blnList">ダイアログリストの情報で編集されているか否かを表します。</param>
        Public Sub Compare(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting, ByRef blnEdit As Boolean, _
                           ByVal blnList As Boolean)
            ' Same sequence as the CTrackSetting overload, reading the same TotalPrint, ColorPrint
            ' and BwPrint members from a user setting. Keep the two overloads in step when an item
            ' is added.
            myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                                 objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
            myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                                 objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
            myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, _
                              objList.BwPrint.Limit)
            myClearCounterCheck.Compare(blnEdit, blnList)
        End Sub

        ''' <summary>ダイアログリストの値に、コントロール値を反映します。</summary>
        ''' <param name="objEdit">コントロールの情報を比較します。</param>
        ''' <param name="objList">ダイアログリストの情報を比較します。</param>
        ''' <param name="blnEdit">コントロールの情報で編集されているか否かを表します。</param>
        ''' <param name="blnList">ダイアログリストの情報で編集されているか否かを表します。</param>
        Public Sub Move(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting, _
                        ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            ' When ExecuteLimitSetting is False, none of the three limit boxes' Move is called,
            ' whatever their check state.
            If myExecuteLimitSetting Then
                myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                                  objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
                myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                                  objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
                myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, _
                               objList.BwPrint.Limit)
            End If
            ' Example: with ExecuteLimitSetting True and ExecuteCounterSetting False, the three
            ' limit moves run and the clear-counter move is skipped.
            If myExecuteCounterSetting Then
                ' Unlike Compare, blnList is taken by reference here, so the check box's Move can
                ' write to the caller's list flag.
                myClearCounterCheck.Move(blnEdit, blnList)
            End If

        End Sub

        ''' <summary>ダイアログリストの値に、コントロール値を反映します。</summary>
        ''' <param name="objEdit">コントロールの情報を比較します。</param>
        ''' <param name="objList">ダイアログリストの情報を比較します。</param>
        ''' <param name="blnEdit">コントロールの情報で編集されているか否かを表します。</param>
        ''' <param name="blnList">ダイアログリストの情報で編集されているか否かを表します。</param>
        Public Sub Move(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting, _
                        ByRef blnEdit As Boolean, ByRef blnList As Boolean)

            ' Mirrors the CTrackSetting overload; the same two flags decide which groups are
            ' moved.
            If myExecuteLimitSetting Then
                myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
                                  objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
                myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
                                  objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
                myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, _
                               objList.BwPrint.Limit)
            End If
            ' The counter move depends only on ExecuteCounterSetting, not on whether the limit
            ' group ran.
            If myExecuteCounterSetting Then
                myClearCounterCheck.Move(blnEdit, blnList)
            End If

        End Sub

    End Class

    ''' <summary>Refer情報を保持します。</summary>
    Public Class CReferSetting

        ''' <summary>Refer Level条件コントロールの情報を保持します。</summary>
        Private myReferLevelCombo As CComboBox
        ''' <summary>Refer Groupコントロールの情報を保持します。</summary>
        Private myReferGroupCheck(19) As CCheckBox
        ''' <summary>Refer Level条件のEnabled/Disabledコントロールの情報を保持します。</summary>
        Private myReferLevelEnabledCheck As CCheckBox
        ''' <summary>Refer Groupコントロールの情報を保持します。</summary>
        Private myReferGroupEnabledCheck As CCheckBox

        ''' <summary>
        ''' Declaring the array with (19) gives 20 slots that all start as Nothing. Every slot must
        ''' be filled here, because Equals, Compare and Move call into each slot without checking.
        ''' </summary>
        Public Sub New()
            myReferLevelCombo = New CComboBox

            ' UBound is 19, so the loop fills indices 0 through 19, which is 20 group check boxes.
            For i As Integer = 0 To UBound(myReferGroupCheck)
                myReferGroupCheck(i) = New CCheckBox
            Next
            myReferLevelEnabledCheck = New CCheckBox
            myReferGroupEnabledCheck = New CCheckBox
        End Sub

        ''' <summary>すべてのコントロールが、リストの値と等しいか否かを取得します。</summary>
        Public ReadOnly Property Equals() As Boolean
            Get
                ' The checks run in order: level combo, level enabled, group enabled, then the
                ' groups. The getter returns False at the first mismatch, so later getters are not
                ' evaluated, unlike the non-short-circuiting And in CLimitSetting.Equals.
                If Not myReferLevelCombo.Equals Then
                    Return False
                End If
                If Not myReferLevelEnabledCheck.Equals Then
                    Return False
                End If
                If Not myReferGroupEnabledCheck.Equals Then
                    Return False
                End If

                ' Walks all 20 group check boxes; one unequal box is enough to make the whole
                ' setting unequal.
                For i As Integer = 0 To UBound(myReferGroupCheck)
                    If Not myReferGroupCheck(i).Equals Then
                        Return False
                    End If
                Next

                ' Reached only when all 23 wrappers, the combo, the two enabled checks and the 20
                ' group checks, report equal.
                Return True
            End Get
        End Property

        ''' <summary>Refer Level条件コントロールの情報を取得または設定します。</summary>
        Public Property ReferLevelCombo() As CComboBox
            Get
                Return myReferLevelCombo
            End Get
            Set(ByVal value As CComboBox)
                myReferLevelCombo = value
            End Set
        End Property
        ''' <summary>Refer Groupコントロールの情報を取得または設定します。</summary>
        Default Public Property ReferGroupCheck(ByVal intIndex As Integer) As CCheckBox
            Get
                ' As the Default property, refer(3) resolves here. An index outside 0 to 19 throws
                ' IndexOutOfRangeException. A value set through the setter must not be Nothing,
                ' since Equals, Compare and Move use every slot.
                Return myReferGroupCheck(intIndex)
            End Get
            Set(ByVal value As CCheckBox)
                myReferGroupCheck(intIndex) = value
            End Set
        End Property

        ''' <summary>Refer Level条件のEnabled/Disabledコントロールの情報を取得または設定します。</summary>
        Public Property ReferLevelEnabledCheck() As CCheckBox
            Get
                Return myReferLevelEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myReferLevelEnabledCheck = value
            End Set
        End Property
        ''' <summary>Refer Groupコントロールの情報を取得または設定します。</summary>
        Public Property ReferGroupEnabledCheck() As CCheckBox
            Get
                Return myReferGroupEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myReferGroupEnabledCheck = value
            End Set
        End Property

        ''' <summary>コントロールの状態と、ダイアログリストの情報を比較します。</summary>
        ''' <param name="objEdit">コントロールの情報を比較します。</param>
        ''' <param name="objList">ダイアログリストの情報を比較します。</param>
        Public Sub Compare(ByRef objEdit As CUserReferLicence, ByVal objList As CUserReferLicence)
            ' The two enabled flags and the refer level are compared on every call, whether or not
            ' the group lists have the expected size.
            myReferLevelEnabledCheck.Compare(objEdit.ReferLevelSetting.IsEnableReferLevel, _
                                             objList.ReferLevelSetting.IsEnableReferLevel)
            myReferGroupEnabledCheck.Compare(objEdit.ReferGroupSetting.IsEnableReferGroup, _
                                             objList.ReferGroupSetting.IsEnableReferGroup)
            myReferLevelCombo.Compare(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

            ' The groups are compared only when both lists hold exactly 20 entries, so that Count
            ' - 1 equals UBound, which is 19. Example: an edit list with 20 items and a list with
            ' 16 items give 19 and 15, so the whole loop is skipped and the group check boxes keep
            ' their earlier state. Both counts are always read, because And does not
            ' short-circuit.
            If objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck) And _
               objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck) Then
                For i As Integer = 0 To UBound(myReferGroupCheck)
                    ' Entries are paired by position: item i of the edit list, item i of the
                    ' dialog list and check box i.
                    myReferGroupCheck(i).Compare(objEdit.ReferGroupSetting.ReferGroupList.Item(i).IsEnable, _
                                                 objList.ReferGroupSetting.ReferGroupList.Item(i).IsEnable)
                Next
            End If
        End Sub

        ''' <summary>ダイアログリストの値に、コントロール値を反映します。</summary>
        ''' <param name="objEdit">コントロールの情報を比較します。</param>
        ''' <param name="objList">ダイアログリストの情報を比較します。</param>
        Public Sub Move(ByRef objEdit As CUserReferLicence, ByVal objList As CUserReferLicence)
            ' Move runs all three single-value wrappers unconditionally; there is no Execute flag
            ' in this class.
            myReferLevelEnabledCheck.Move(objEdit.ReferLevelSetting.IsEnableReferLevel, _
                                             objList.ReferLevelSetting.IsEnableReferLevel)
            myReferGroupEnabledCheck.Move(objEdit.ReferGroupSetting.IsEnableReferGroup, _
                                             objList.ReferGroupSetting.IsEnableReferGroup)
            myReferLevelCombo.Move(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

            ' Same 20-entry guard as Compare. If either list has a different size, no group value
            ' is moved at all.
            If objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck) And _
               objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck) Then
                For i As Integer = 0 To UBound(myReferGroupCheck)
                    ' Each group check box moves only its own position i between the two lists.
                    myReferGroupCheck(i).Move(objEdit.ReferGroupSetting.ReferGroupList.Item(i).IsEnable, _
                                                 objList.ReferGroupSetting.ReferGroupList.Item(i).IsEnable)
                Next
            End If
        End Sub

    End Class

    ''' <summary>テキストボックスの状態を保持します。</summary>
    Public Class CTextBox

        ''' <summary>チェック状態</summary>
        Private myCheckState As CheckState = CheckState.Unchecked
        ''' <summary>Checkbox以外のコントロールに対し、Equalを保持します。</summary>
        Private myEquals As Boolean = True

        ''' <summary>テキストボックスのチェック状態を取得または設定します。</summary>
        Public Property CheckState() As CheckState
            Get
                ' The caller sets this value. Only CheckState.Checked lets Move copy the edit
                ' text; Unchecked and Indeterminate do not.
                Return myCheckState
            End Get
            Set(ByVal value As CheckState)
                myCheckState = value
            End Set
        End Property

        ''' <summary>Equals状態を取得または設定します。</summary>
        Public Property Equals() As Boolean
            Get
                ' The flag starts True and Compare only ever sets it to False. The setter is the
                ' only way back to True, for example before comparing a new set of entries.
                Return myEquals
            End Get
            Set(ByVal value As Boolean)
                myEquals = value
            End Set
        End Property

        ''' <summary>Enabled状態を取得します。</summary>
        Public ReadOnly Property Enabled() As Boolean
            Get
                ' Returns the same field as Equals; there is no separate enabled state.
                Return myEquals
            End Get
        End Property


        ''' <summary>2つのテキストが異なる場合、状態を変更します。すべてのコントロールが、リストの値と等しいか否かを取得します。</summary>
        ''' <param name="strEdit">編集テキストを設定します。</param>
        ''' <param name="strList">参照テキストを設定します。</param>
        Public Sub Compare(ByRef strEdit As String, ByVal strList As String)
            ' The equality flag is sticky. Once it is False, later calls return without reading or
            ' touching strEdit. Example: with edit "abc", comparing to "abc" changes nothing;
            ' comparing to "xyz" sets edit to "" and Equals to False; a third call with "abc"
            ' leaves edit as "".
            If myEquals Then
                If strList <> strEdit Then
                    ' strEdit is ByRef, so it is the caller's variable that becomes the empty
                    ' string when the two texts differ.
                    strEdit = ""
                    myEquals = False
                End If
            End If
        End Sub


        ''' <summary>コントロールの値を、ダイアログリストの値に反映します。</summary>
        ''' <param name="strEdit">編集元のテキストを設定します。</param>
        ''' <param name="strList">編集先のテキストを設定します。</param>
        Public Sub Move(ByRef strEdit As String, ByRef strList As String)
            ' Both strings are ByRef, so the assignment changes the caller's list string; strEdit
            ' itself is never altered here.
            If myCheckState = CheckState.Checked Then
                strList = strEdit
            End If
        End Sub

    End Class


    ''' <summary>Track設定ダイアログの状態を保持します。</summary>
    Public Class CTrackEditState

        ''' <summary>Passwordコントロールの情報を保持します。</summary>
        Private myPasswordText As New CTextBox
        ''' <summary>Track Infoコントロールの情報を保持します。</summary>
        Private myTrackInfoText As New CTextBox
        ''' <summary>カラー機能の有効化／無効化コントロールの情報を保持します。</summary>
        Private myColorEnabledCheck As New CCheckBox
        ''' <summary>モノクロ機能の有効化／無効化コントロールの情報を保持します。</summary>
        Private myBwEnabledCheck As New CCheckBox
        ''' <summary>送信カラー機能の有効化／無効化コントロールの情報を保持します。</summary>
        Private myColorSendEnabledCheck As New CCheckBox
        ''' <summary>Track Limit項目の情報を保持します。</summary>
        Private myLimitSetting As New CLimitSetting
        ''' <summary>Track Counter Reset項目の情報を保持します。</summary>
        Private myBoxLimitSetting As New CBoxLimitSetting

        ''' <summary>Passwordコントロールの情報を取得または設定します。</summary>
        Public Property PasswordText() As CTextBox
            Get
                ' Each wrapper field is created with New when the state object is built, so these
                ' getters never return Nothing unless a setter stores Nothing. This Track state
                ' has no refer settings, unlike the User state.
                Return myPasswordText
            End Get
            Set(ByVal value As CTextBox)
                myPasswordText = value
            End Set
        End Property

        ''' <summary>Track Infoコントロールの情報を取得または設定します。</summary>
        Public Property TrackInfoText() As CTextBox
            Get
                Return myTrackInfoText
            End Get
            Set(ByVal value As CTextBox)
                myTrackInfoText = value
            End Set
        End Property

        ''' <summary>カラー機能の有効化／無効化コントロールの情報を取得または設定します。</summary>
        Public Property ColorEnabledCheck() As CCheckBox
            Get
                Return myColorEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myColorEnabledCheck = value
            End Set
        End Property

        ''' <summary>モノクロ機能の有効化／無効化コントロールの情報を取得または設定します。</summary>
        Public Property BwEnabledCheck() As CCheckBox
            Get
                Return myBwEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myBwEnabledCheck = value
            End Set
        End Property
        ''' <summary>送信カラー機能の有効化／無効化コントロールの情報を取得または設定します。</summary>
        Public Property ColorSendEnabledCheck() As CCheckBox
            Get
                Return myColorSendEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myColorSendEnabledCheck = value
            End Set
        End Property

        ''' <summary>Track Limit項目の情報を取得または設定します。</summary>
        Public Property LimitSetting() As CLimitSetting
            Get
                ' The limit setting's Execute flags start False, so its Move does nothing until
                ' the caller enables them.
                Return myLimitSetting
            End Get
            Set(ByVal value As CLimitSetting)
                myLimitSetting = value
            End Set
        End Property

        ''' <summary>Track Counter Reset項目の情報を取得または設定します。</summary>
        Public Property BoxLimitSetting() As CBoxLimitSetting
            Get
                Return myBoxLimitSetting
            End Get
            Set(ByVal value As CBoxLimitSetting)
                myBoxLimitSetting = value
            End Set
        End Property

    End Class


    ''' <summary>User設定ダイアログの状態を保持します。</summary>
    Public Class CUserEditState

        ''' <summary>Passwordコントロールの情報を保持します。</summary>
        Private myPasswordText As New CTextBox
        ''' <summary>Mail Addressコントロールの情報を保持します。</summary>
        Private myMailAddressText As New CTextBox
        ''' <summary>Track IDコントロールの情報を保持します。</summary>
        Private myTrackCombo As New CComboBox
        ''' <summary>カラー機能の有効化／無効化コントロールの情報を保持します。</summary>
        Private myColorEnabledCheck As New CCheckBox
        ''' <summary>モノクロ機能の有効化／無効化コントロールの情報を保持します。</summary>
        Private myBwEnabledCheck As New CCheckBox
        ''' <summary>コピー機能の有効化／無効化コントロールの情報を保持します。</summary>
        Private myCopyEnabledCheck As New CCheckBox
        ''' <summary>スキャン機能の有効化／無効化コントロールの情報を保持します。</summary>
        Private myScanEnabledCheck As New CCheckBox
        ''' <summary>FAX機能の有効化／無効化コントロールの情報を保持します。</summary>
        Private myFaxEnabledCheck As New CCheckBox
        ''' <summary>BOX機能の有効化／無効化コントロールの情報を保持します。</summary>
        Private myBoxEnabledCheck As New CCheckBox
        ''' <summary>プリント機能の有効化／無効化コントロールの情報を保持します。</summary>
        Private myPrintEnabledCheck As New CCheckBox
        ''' <summary>プリント送信機能の有効化／無効化コントロールの情報を保持します。</summary>
        Private myPrintSendEnabledCheck As New CCheckBox
        ''' <summary>送信カラー機能の有効化／無効化コントロールの情報を保持します。</summary>
        Private myColorSendEnabledCheck As New CCheckBox
        ''' <summary>USBへスキャン機能の有効化／無効化コントロールの情報を保持します。</summary>
        Private myScanToUSBEnabledCheck As New CCheckBox
        ''' <summary>アドレス帳の手動入力機能の有効化／無効化コントロールの情報を保持します。</summary>
        Private myAddressManualInputEnabledCheck As New CCheckBox
        ''' <summary>User Limit項目の情報を保持します。</summary>
        Private myLimitSetting As New CLimitSetting
        ''' <summary>User Counter Reset項目の情報を保持します。</summary>
        Private myBoxLimitSetting As New CBoxLimitSetting
        ''' <summary>Refer項目の情報を保持します。</summary>
        Private myReferSetting As New CReferSetting

        ''' <summary>Passwordコントロールの情報を取得または設定します。</summary>
        Public Property PasswordText() As CTextBox
            Get
                ' Like the Track state, every wrapper here is created at construction; this class
                ' adds mail address, track combo, further function checks and the refer settings.
                Return myPasswordText
            End Get
            Set(ByVal value As CTextBox)
                myPasswordText = value
            End Set
        End Property
        ''' <summary>Mail Addressコントロールの情報を取得または設定します。</summary>
        Public Property MailAddressText() As CTextBox
            Get
                Return myMailAddressText
            End Get
            Set(ByVal value As CTextBox)
                myMailAddressText = value
            End Set
        End Property
        ''' <summary>Track IDコントロールの情報を取得または設定します。</summary>
        Public Property TrackCombo() As CComboBox
            Get
                Return myTrackCombo
            End Get
            Set(ByVal value As CComboBox)
                myTrackCombo = value
            End Set
        End Property

        ''' <summary>カラー機能の有効化／無効化コントロールの情報を取得または設定します。</summary>
        Public Property ColorEnabledCheck() As CCheckBox
            Get
                Return myColorEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myColorEnabledCheck = value
            End Set
        End Property
        ''' <summary>モノクロ機能の有効化／無効化コントロールの情報を取得または設定します。</summary>
        Public Property BwEnabledCheck() As CCheckBox
            Get
                Return myBwEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myBwEnabledCheck = value
            End Set
        End Property
        ''' <summary>コピー機能の有効化／無効化コントロールの情報を取得または設定します。</summary>
        Public Property CopyEnabledCheck() As CCheckBox
            Get
                Return myCopyEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myCopyEnabledCheck = value
            End Set
        End Property
        ''' <summary>スキャン機能の有効化／無効化コントロールの情報を取得または設定します。</summary>
        Public Property ScanEnabledCheck() As CCheckBox
            Get
                Return myScanEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myScanEnabledCheck = value
            End Set
        End Property
        ''' <summary>FAX機能の有効化／無効化コントロールの情報を取得または設定します。</summary>
        Public Property FaxEnabledCheck() As CCheckBox
            Get
                Return myFaxEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myFaxEnabledCheck = value
            End Set
        End Property
        ''' <summary>BOX機能の有効化／無効化コントロールの情報を取得または設定します。</summary>
        Public Property BoxEnabledCheck() As CCheckBox
            Get
                Return myBoxEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myBoxEnabledCheck = value
            End Set
        End Property
        ''' <summary>プリント機能の有効化／無効化コントロールの情報を取得または設定します。</summary>
        Public Property PrintEnabledCheck() As CCheckBox
            Get
                Return myPrintEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myPrintEnabledCheck = value
            End Set
        End Property
        ''' <summary>プリント送信機能の有効化／無効化コントロールの情報を取得または設定します。</summary>
        Public Property PrintSendEnabledCheck() As CCheckBox
            Get
                Return myPrintSendEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myPrintSendEnabledCheck = value
            End Set
        End Property
        ''' <summary>送信カラー機能の有効化／無効化コントロールの情報を取得または設定します。</summary>
        Public Property ColorSendEnabledCheck() As CCheckBox
            Get
                Return myColorSendEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myColorSendEnabledCheck = value
            End Set
        End Property
        ''' <summary>USBへスキャン機能の有効化／無効化コントロールの情報を取得または設定します。</summary>
        Public Property ScanToUSBEnabledCheck() As CCheckBox
            Get
                Return myScanToUSBEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myScanToUSBEnabledCheck = value
            End Set
        End Property
        ''' <summary>アドレス帳の手動入力機能の有効化／無効化コントロールの情報を取得または設定します。</summary>
        Public Property AddressManualInputEnabledCheck() As CCheckBox
            Get
                Return myAddressManualInputEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myAddressManualInputEnabledCheck = value
            End Set
        End Property

        ''' <summary>User Limit項目の情報を取得または設定します。</summary>
        Public Property LimitSetting() As CLimitSetting
            Get
                Return myLimitSetting
            End Get
            Set(ByVal value As CLimitSetting)
                myLimitSetting = value
            End Set
        End Property
        ''' <summary>User Counter Reset項目の情報を取得または設定します。</summary>
        Public Property BoxLimitSetting() As CBoxLimitSetting
            Get
                Return myBoxLimitSetting
            End Get
            Set(ByVal value As CBoxLimitSetting)
                myBoxLimitSetting = value
            End Set
        End Property
        ''' <summary>Refer項目の情報を取得または設定します。</summary>
        Public Property ReferSetting() As CReferSetting
            Get
                ' The CReferSetting created for this field already holds all 20 group check boxes
                ' from its constructor.
                Return myReferSetting
            End Get
            Set(ByVal value As CReferSetting)
                myReferSetting = value
            End Set
        End Property

    End Class


End Namespace
