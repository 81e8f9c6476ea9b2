' Holds the state behind a batch result-counter limit setting and applies it to track or user
' entries. SetControls must run first: it stores the three combo boxes and check boxes, derives
' each category's upper bound with GetMax, and writes the "(1-max)" range labels and input
' lengths. Varidator then reads those same controls and reports the first failing category through
' a message key and ErrorPosition. The caller sets the SettingValue properties, CalculationMethod
' and SettingOffToOn. The UpdateLimitSetting methods then pass each positive setting value to
' SetLimitSetting, which computes, clamps and writes the new limit.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Namespace GUI.Setting.Authentication
    Public Class CResultCounterLimitSetting

#Region "コントロール関連フィールド"
        'コントロール上限線
        Private myLimitMaxTotal As Integer
        ''' <summary>
        ''' Like the total bound above, these are filled only by SetControls through GetMax;
        ''' Varidator uses them as the accepted maximum, and SetLimitSetting uses them as the clamp
        ''' ceiling.
        ''' </summary>
        Private myLimitMaxColor As Integer
        Private myLimitMaxBw As Integer

        'コントロールコンボボックス
        Private myComboTotal As System.Windows.Forms.ComboBox
        ''' <summary>
        ''' Stored by SetControls and dereferenced by Varidator, so validation needs SetControls to
        ''' have run on this instance first.
        ''' </summary>
        Private myComboColor As System.Windows.Forms.ComboBox
        Private myComboBw As System.Windows.Forms.ComboBox

        'コントロールチェックボックス
        Private myCheckTotal As System.Windows.Forms.CheckBox
        Private myCheckColor As System.Windows.Forms.CheckBox
        Private myCheckBw As System.Windows.Forms.CheckBox
#End Region

        ''' <summary>
        ''' Set by Varidator when a check fails, naming the category whose input was rejected; the
        ''' constructor starts it at NoError.
        ''' </summary>
        Private myErrorPosition As ErrorPositionType
        ''' <summary>
        ''' Defaults to AllItem in the constructor and is only stored and returned through Target.
        ''' </summary>
        Private myTarget As TargetType
        ''' <summary>
        ''' Read by SetLimitSetting to choose whether the setting value is added to the current
        ''' usage counter or to the existing limit.
        ''' </summary>
        Private myCalculationMethod As CalculationMethodType

        ''' <summary>
        ''' The constructor sets these to -1, and the UpdateLimitSetting methods skip any category
        ''' whose value is not above zero, so a category left unset keeps its limit.
        ''' </summary>
        Private mySettingValueTotal As Integer
        Private mySettingValueColor As Integer
        Private mySettingValueBw As Integer
        ''' <summary>
        ''' When true, entries whose three limits are all off get them switched on during
        ''' UpdateLimitSetting; see the blnOffToOn calculation there.
        ''' </summary>
        Private mySettingOffToOn As Boolean

        'リスト内の総数
        Private myDataCount As Integer
        '選択数
        Private mySelectedItemCount As Integer
        '合計・カラー・白黒の設定項目数
        Private myTotalSettingItemCount As Integer
        Private myColorSettingItemCount As Integer
        Private myBwSettingItemCount As Integer

        ''' <summary>
        ''' Defaults to False and is write-only; its one use is as the argument to TotalCounter when
        ''' the total usage is read in the UpdateLimitSetting methods.
        ''' </summary>
        Private myIsMonochrom As Boolean = False
        Public WriteOnly Property IsMonochrom() As Boolean
            Set(ByVal value As Boolean)
                myIsMonochrom = value
            End Set
        End Property

        ''' <summary>
        ''' Starts with no error, all items targeted, counter-based calculation, no off-to-on
        ''' switching and every setting value marked as not to be applied.
        ''' </summary>
        Public Sub New()

            myErrorPosition = ErrorPositionType.NoError
            myTarget = TargetType.AllItem
            myCalculationMethod = CalculationMethodType.AddCounterValue

            mySettingValueTotal = -1
            mySettingValueColor = -1
            mySettingValueBw = -1
            mySettingOffToOn = False

        End Sub

        Public ReadOnly Property ErrorPosition() As ErrorPositionType
            Get
                Return myErrorPosition
            End Get
        End Property

        Public Property Target() As TargetType
            Get
                Return myTarget
            End Get
            Set(ByVal value As TargetType)
                myTarget = value
            End Set
        End Property

        Public Property CalculationMethod() As CalculationMethodType
            Get
                Return myCalculationMethod
            End Get
            Set(ByVal value As CalculationMethodType)
                myCalculationMethod = value
            End Set
        End Property

        ''' <summary>カウンター加算時の加算値（合計）を取得・設定します。</summary>
        Public Property SettingValueTotal() As Integer
            Get
                Return mySettingValueTotal
            End Get
            Set(ByVal value As Integer)
                mySettingValueTotal = value
            End Set
        End Property

        ''' <summary>カウンター加算時の加算値（カラー）を取得・設定します。</summary>
        Public Property SettingValueColor() As Integer
            Get
                Return mySettingValueColor
            End Get
            Set(ByVal value As Integer)
                mySettingValueColor = value
            End Set
        End Property

        ''' <summary>カウンター加算時の加算値（白黒）を取得・設定します。</summary>
        Public Property SettingValueBw() As Integer
            Get
                Return mySettingValueBw
            End Get
            Set(ByVal value As Integer)
                mySettingValueBw = value
            End Set
        End Property

        ''' <summary>「無効」→「有効」への変更時は「3:元の有効値に設定値を加算した値(上限在)」の時のみカウンターを加算する</summary>
        Public Property SettingOffToOn() As Boolean
            Get
                Return mySettingOffToOn
            End Get
            Set(ByVal value As Boolean)
                mySettingOffToOn = value
            End Set
        End Property


        ''' <summary>リスト内の総数を取得するプロパティ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DataCount() As Integer
            Get
                Return Me.myDataCount
            End Get
            Set(ByVal value As Integer)
                Me.myDataCount = value
            End Set
        End Property
        ''' <summary>選択数を取得するプロパティ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SelectedItemCount() As Integer
            Get
                Return Me.mySelectedItemCount
            End Get
            Set(ByVal value As Integer)
                Me.mySelectedItemCount = value
            End Set
        End Property

        ''' <summary>合計の設定項目数を取得するプロパティ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TotalSettingItemCount() As Integer
            Get
                Return Me.myTotalSettingItemCount
            End Get
            Set(ByVal value As Integer)
                Me.myTotalSettingItemCount = value
            End Set
        End Property

        ''' <summary>カラーの設定項目数を取得するプロパティ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorSettingItemCount() As Integer
            Get
                Return Me.myColorSettingItemCount
            End Get
            Set(ByVal value As Integer)
                Me.myColorSettingItemCount = value
            End Set
        End Property

        ''' <summary>白黒の設定項目数を取得するプロパティ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BwSettingItemCount() As Integer
            Get
                Return Me.myBwSettingItemCount
            End Get
            Set(ByVal value As Integer)
                Me.myBwSettingItemCount = value
            End Set
        End Property

#Region "コントロール設定"
        ''' <summary>トラックの入力項目とコントロールの関連付</summary>
        ''' <param name="objComboTotal">カウンター上限値の合計コンボボックス</param>
        ''' <param name="objCheckTotal">カウンター上限値の合計チェックボックス</param>
        ''' <param name="objLabelTotal">カウンター上限値の合計ラベル</param>
        ''' <param name="objComboColor">カウンター上限値のカラーコンボボックス</param>
        ''' <param name="objCheckColor">カウンター上限値カラーのチェックボックス</param>
        ''' <param name="objLabelColor">カウンター上限値のカラーラベル</param>
        ''' <param name="objComboBw">カウンター上限値の白黒コンボボックス</param>
        ''' <param name="objCheckBw">カウンター上限値の白黒チェックボックス</param>
        ''' <param name="objLabelBw">カウンター上限値の白黒ラベル</param>
        ''' <param name="objTrackSetting">トラック入力項目と関連付けるオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub SetControls( _
                                        ByVal objComboTotal As System.Windows.Forms.ComboBox, _
                                        ByVal objCheckTotal As System.Windows.Forms.CheckBox, _
                                        ByVal objLabelTotal As System.Windows.Forms.Label, _
                                        ByVal objComboColor As System.Windows.Forms.ComboBox, _
                                        ByVal objCheckColor As System.Windows.Forms.CheckBox, _
                                        ByVal objLabelColor As System.Windows.Forms.Label, _
                                        ByVal objComboBw As System.Windows.Forms.ComboBox, _
                                        ByVal objCheckBw As System.Windows.Forms.CheckBox, _
                                        ByVal objLabelbw As System.Windows.Forms.Label, _
                                        ByVal objTrackSetting As Define.Objects.Auth.CTrackSetting _
                                        )

            '入力コントロール設定
            myComboTotal = objComboTotal
            ' The track overload keeps the control references for Varidator and takes each
            ' category's bound from the track setting's limit definition. The user overload below
            ' does the same from a user setting, so whichever overload ran last decides the
            ' controls and bounds used afterwards.
            myComboColor = objComboColor
            myComboBw = objComboBw
            myCheckTotal = objCheckTotal
            myCheckColor = objCheckColor
            myCheckBw = objCheckBw

            '入力項目とコントロールの関連付
            myLimitMaxTotal = Me.GetMax(objTrackSetting.TotalPrint.Limit)
            myLimitMaxColor = Me.GetMax(objTrackSetting.ColorPrint.Limit)
            myLimitMaxBw = Me.GetMax(objTrackSetting.BwPrint.Limit)

            ' Each label shows the accepted range from 1 up to the derived bound, e.g. "(1-99999)"
            ' for an item with no numeric Max and a MaxLength of 5.
            objLabelTotal.Text = "(1-" & myLimitMaxTotal.ToString & ")"
            objLabelColor.Text = "(1-" & myLimitMaxColor.ToString & ")"
            objLabelbw.Text = "(1-" & myLimitMaxBw.ToString & ")"

            ' Limits how many characters can be typed into each combo box, using the limit item's
            ' MaxLength, which CInt expects to convert to an integer.
            objComboTotal.MaxLength = CInt(objTrackSetting.TotalPrint.Limit.MaxLength)
            objComboColor.MaxLength = CInt(objTrackSetting.ColorPrint.Limit.MaxLength)
            objComboBw.MaxLength = CInt(objTrackSetting.BwPrint.Limit.MaxLength)
        End Sub


        ''' <summary>ユーザーの入力項目とコントロールの関連付</summary>
        ''' <param name="objComboTotal">カウンター上限値の合計コンボボックス</param>
        ''' <param name="objCheckTotal">カウンター上限値の合計チェックボックス</param>
        ''' <param name="objLabelTotal">カウンター上限値の合計ラベル</param>
        ''' <param name="objComboColor">カウンター上限値のカラーコンボボックス</param>
        ''' <param name="objCheckColor">カウンター上限値カラーのチェックボックス</param>
        ''' <param name="objLabelColor">カウンター上限値のカラーラベル</param>
        ''' <param name="objComboBw">カウンター上限値の白黒コンボボックス</param>
        ''' <param name="objCheckBw">カウンター上限値の白黒チェックボックス</param>
        ''' <param name="objLabelBw">カウンター上限値の白黒ラベル</param>
        ''' <param name="objAuthUserSetting">トラック入力項目と関連付けるオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub SetControls( _
                                ByVal objComboTotal As System.Windows.Forms.ComboBox, _
                                ByVal objCheckTotal As System.Windows.Forms.CheckBox, _
                                ByVal objLabelTotal As System.Windows.Forms.Label, _
                                ByVal objComboColor As System.Windows.Forms.ComboBox, _
                                ByVal objCheckColor As System.Windows.Forms.CheckBox, _
                                ByVal objLabelColor As System.Windows.Forms.Label, _
                                ByVal objComboBw As System.Windows.Forms.ComboBox, _
                                ByVal objCheckBw As System.Windows.Forms.CheckBox, _
                                ByVal objLabelbw As System.Windows.Forms.Label, _
                                ByVal objAuthUserSetting As Define.Objects.Auth.CAuthUserSetting _
                                )

            '入力コントロール設定
            myComboTotal = objComboTotal
            ' Same steps as the track overload, reading the limit definitions from the user
            ' setting instead.
            myComboColor = objComboColor
            myComboBw = objComboBw
            myCheckTotal = objCheckTotal
            myCheckColor = objCheckColor
            myCheckBw = objCheckBw

            '入力項目とコントロールの関連付
            myLimitMaxTotal = Me.GetMax(objAuthUserSetting.TotalPrint.Limit)
            myLimitMaxColor = Me.GetMax(objAuthUserSetting.ColorPrint.Limit)
            myLimitMaxBw = Me.GetMax(objAuthUserSetting.BwPrint.Limit)

            objLabelTotal.Text = "(1-" & myLimitMaxTotal.ToString & ")"
            objLabelColor.Text = "(1-" & myLimitMaxColor.ToString & ")"
            objLabelbw.Text = "(1-" & myLimitMaxBw.ToString & ")"

            objComboTotal.MaxLength = CInt(objAuthUserSetting.TotalPrint.Limit.MaxLength)
            objComboColor.MaxLength = CInt(objAuthUserSetting.ColorPrint.Limit.MaxLength)
            objComboBw.MaxLength = CInt(objAuthUserSetting.BwPrint.Limit.MaxLength)

        End Sub

        ''' <summary>
        ''' A numeric Max is used directly. Otherwise a numeric MaxLength gives the largest number
        ''' with that many digits, e.g. MaxLength 5 pads an empty string to "99999". With neither,
        ''' the bound is 0, and Varidator then rejects every checked value, since none can be both
        ''' at least 1 and at most 0.
        ''' </summary>
        Private Function GetMax(ByVal objDefineItem As Define.Objects.Defines.Parameter.CDefineItem) As Integer
            If IsNumeric(objDefineItem.Max) = True Then
                Return CInt(objDefineItem.Max)
            ElseIf IsNumeric(objDefineItem.MaxLength) = True Then
                Return CInt("".PadLeft(CInt(objDefineItem.MaxLength), "9"c))
            Else
                Return 0
            End If
        End Function

#End Region
#Region "結果カウンタ上限設定チェック(客先からのソースから切り貼り)"

        ''' <summary>
        ''' 結果カウンタ上限設定チェック(客先からのソースから切り貼りしてます)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Varidator() As String
            ' Returns a message key, or an empty string when every checked category passes. Checks
            ' run in the order total, color, black-and-white and stop at the first failure.
            Dim strMsg As String = ""

            ' At least one category must be checked; with none checked, the error is reported at
            ' the total position.
            If Me.IsChecked(myCheckTotal) = False AndAlso _
                    Me.IsChecked(myCheckColor) = False AndAlso _
                    Me.IsChecked(myCheckBw) = False Then
                ' ColorChecked and BwChecked are never set here; an all-unchecked form is always
                ' reported as TotalChecked.
                myErrorPosition = ErrorPositionType.TotalChecked
                Return "Message_NoChecked"
            End If

            '合計入力チェック
            strMsg = Me.VaridatorItem(myComboTotal, myCheckTotal, myLimitMaxTotal)
            If strMsg <> "" Then
                myErrorPosition = ErrorPositionType.TotalLimit
                Return strMsg
            End If

            'カラー入力チェック
            strMsg = Me.VaridatorItem(myComboColor, myCheckColor, myLimitMaxColor)
            If strMsg <> "" Then
                myErrorPosition = ErrorPositionType.ColorLimit
                Return strMsg
            End If

            '白黒入力チェック
            strMsg = Me.VaridatorItem(myComboBw, myCheckBw, myLimitMaxBw)
            If strMsg <> "" Then
                myErrorPosition = ErrorPositionType.BwLimit
                Return strMsg
            End If

            Return strMsg
        End Function

        ''' <summary>
        ''' チェックボックスのチェック状態をBoolean値で返す
        ''' </summary>
        ''' <param name="objCheckBox">対象のチェックボックス</param>
        ''' <returns>チェック済みならtrue、未チェックもしくはグレー状態ならfalse</returns>
        ''' <remarks></remarks>
        Private Function IsChecked(ByVal objCheckBox As CheckBox) As Boolean
            ' Indeterminate counts as unchecked, so a grey box's combo text is neither required
            ' nor validated.
            Select Case objCheckBox.CheckState
                Case System.Windows.Forms.CheckState.Checked
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' 各種上限設定チェック(客先からのソースから切り貼り)
        ''' </summary>
        ''' <param name="objCombo">対象のコンボボックス</param>
        ''' <param name="objCheck">対象のチェックボックス</param>
        ''' <param name="intLimitMax">設定上限値</param>
        ''' <returns>エラーメッセージ</returns>
        ''' <remarks></remarks>
        Private Function VaridatorItem(ByVal objCombo As ComboBox, ByVal objCheck As CheckBox, ByVal intLimitMax As Integer) As String

            'チェック判定
            If Me.IsChecked(objCheck) = True Then
                '数値以外エラー
                'バグ対応#16276 半角英文字、半角数字、記号以外のコードは入力不可
                If IsNumeric(objCombo.Text) = False Then
                    Return "Message_NoNumeric"
                End If
                '-が入っていたらエラー
                If InStr(objCombo.Text, "-") <> 0 Then
                    ' IsNumeric accepts a leading minus sign, so negative input gets its own
                    ' message here rather than the range message.
                    Return "Message_CannotInputMinus"
                End If
                '上限値より大きいとエラー
                If Len(objCombo.Text) > Len(CInt(intLimitMax).ToString) Then
                    ' Comparing lengths first rejects text with more digits than the bound before
                    ' CInt converts it. For example, with bound 99999 the text "1234567" fails
                    ' here, so an oversized value never reaches the integer conversion.
                    Return "Message_Limit_Over"
                End If
                ' Within the allowed digit count, the value must still lie from 1 to the bound:
                ' with bound 500, "750" passes the length test but fails here, and so does "0".
                If CInt(objCombo.Text) > CInt(intLimitMax) Or CInt(objCombo.Text) < 1 Then
                    Return "Message_Limit_Over"
                End If
            End If

            ' Unchecked and indeterminate categories always pass.
            Return ""

        End Function
#End Region

#Region "結果カウンタ上限設定の一括反映とカウンタークリア設定(トラック)"
        ''' <summary>結果カウンタ上限設定と結果カウンタクリアの設定をトラック情報に反映する</summary>
        ''' <param name="objTrackInfo">情報のインスタンス</param>
        ''' <remarks></remarks>
        Public Sub UpdateLimitSettingTrack(ByVal objTrackInfo As DataObjectV71.Device.UserAuth.CTrackInfo, ByVal objColorManage As DataObjectV71.Device.UserAuth.Parameter.CUserAndTrack)

            ' Applies the limit settings to one track entry. Nothing changes unless IsEntry is
            ' true, and a category whose setting value is not positive keeps its current limit.
            With objTrackInfo
                If .IsEntry = True Then

                    ' Each flag records whether SetLimitSetting wrote a new limit for its
                    ' category.
                    Dim blnIsChangedTotalLimitSetting As Boolean = False
                    Dim blnIsChangedColorLimitSetting As Boolean = False
                    Dim blnIsChangedBwLimitSetting As Boolean = False

                    ' blnOffToOn is computed once, before any category is updated, so switching on
                    ' the total limit cannot stop color and black-and-white from being switched on
                    ' as well. It is true only when SettingOffToOn is set and all three limits are
                    ' currently off; a single limit already on keeps the off ones off.
                    With .TrackSetting
                        '値カウンタ加算前  無効 1回目「無効」→「有効」への変更は時のみカウンターを加算する
                        Dim blnOffToOn As Boolean = Me.mySettingOffToOn And Not (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)
                        '合計の設定
                        If Me.mySettingValueTotal > 0 Then
                            ' IsLimitOn and Limit are passed by reference, and Visual Basic writes
                            ' the changed values back whether they are fields or properties; this
                            ' is how SetLimitSetting updates the track setting. The total usage is
                            ' read with the monochrome flag.
                            blnIsChangedTotalLimitSetting = Me.SetLimitSetting( _
                                                    .TotalPrint.IsLimitOn, _
                                                    .TotalPrint.Limit, _
                                                    Me.mySettingValueTotal, _
                                                    .TotalPrint.LimitValue, _
                                                     CInt(objTrackInfo.TrackCounter.TotalCounter(myIsMonochrom)), _
                                                      Me.myLimitMaxTotal, _
                                                    blnOffToOn _
                                                )
                        End If
                        'カラーの設定
                        If Me.mySettingValueColor > 0 Then
                            ' Color and black-and-white usage are read through objColorManage
                            ' rather than the monochrome flag.
                            blnIsChangedColorLimitSetting = Me.SetLimitSetting( _
                                                            .ColorPrint.IsLimitOn, _
                                                            .ColorPrint.Limit, _
                                                            Me.mySettingValueColor, _
                                                            .ColorPrint.LimitValue, _
                                                            CInt(objTrackInfo.TrackCounter.ColorCounter(objColorManage)), _
                                                            Me.myLimitMaxColor, _
                                                            blnOffToOn _
                                                        )
                        End If
                        '白黒の設定
                        If Me.mySettingValueBw > 0 Then
                            blnIsChangedBwLimitSetting = Me.SetLimitSetting( _
                                                        .BwPrint.IsLimitOn, _
                                                        .BwPrint.Limit, _
                                                        Me.mySettingValueBw, _
                                                        .BwPrint.LimitValue, _
                                                        CInt(objTrackInfo.TrackCounter.BwCounter(objColorManage)), _
                                                        Me.myLimitMaxBw, _
                                                        blnOffToOn _
                                                    )
                        End If
                    End With
                    ' The edit flag is touched only when at least one category's limit was
                    ' actually written, and only an Edited entry is reset.
                    If blnIsChangedTotalLimitSetting = True Or _
                        blnIsChangedColorLimitSetting = True Or _
                        blnIsChangedBwLimitSetting = True Then
                        If .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Edited Then
                            .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NoChange
                        End If
                    End If
                End If
            End With

        End Sub

        ''' <summary>結果カウンタ上限設定と結果カウンタクリアの設定をユーザー情報に反映する</summary>
        ''' <param name="objUserInfo">情報のインスタンス</param>
        ''' <remarks></remarks>
        Public Sub UpdateLimitSettingUser(ByVal objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo, ByVal objColorManage As DataObjectV71.Device.UserAuth.Parameter.CUserAndTrack)

            ' Same flow as the track version, applied to the user's AuthUserSetting and
            ' AuthCounter. The difference is that an Edited entry whose limits changed is reset to
            ' NotEdited rather than NoChange.
            With objUserInfo
                If .IsEntry = True Then

                    Dim blnIsChangedTotalLimitSetting As Boolean = False
                    Dim blnIsChangedColorLimitSetting As Boolean = False
                    Dim blnIsChangedBwLimitSetting As Boolean = False

                    With .AuthUserSetting
                        '値カウンタ加算前  無効 1回目「無効」→「有効」への変更は時のみカウンターを加算する
                        Dim blnOffToOn As Boolean = Me.mySettingOffToOn And Not (.TotalPrint.IsLimitOn Or .ColorPrint.IsLimitOn Or .BwPrint.IsLimitOn)
                        '合計の設定
                        If Me.mySettingValueTotal > 0 Then
                            blnIsChangedTotalLimitSetting = Me.SetLimitSetting( _
                                                    .TotalPrint.IsLimitOn, _
                                                    .TotalPrint.Limit, _
                                                    Me.mySettingValueTotal, _
                                                    .TotalPrint.LimitValue, _
                                                     CInt(objUserInfo.AuthCounter.TotalCounter(myIsMonochrom)), _
                                                      Me.myLimitMaxTotal, _
                                                    blnOffToOn _
                                                )
                        End If
                        'カラーの設定
                        If Me.mySettingValueColor > 0 Then
                            blnIsChangedColorLimitSetting = Me.SetLimitSetting( _
                                                            .ColorPrint.IsLimitOn, _
                                                            .ColorPrint.Limit, _
                                                            Me.mySettingValueColor, _
                                                            .ColorPrint.LimitValue, _
                                                            CInt(objUserInfo.AuthCounter.ColorCounter(objColorManage)), _
                                                            Me.myLimitMaxColor, _
                                                            blnOffToOn _
                                                        )
                        End If
                        '白黒の設定
                        If Me.mySettingValueBw > 0 Then
                            blnIsChangedBwLimitSetting = Me.SetLimitSetting( _
                                                        .BwPrint.IsLimitOn, _
                                                        .BwPrint.Limit, _
                                                        Me.mySettingValueBw, _
                                                        .BwPrint.LimitValue, _
                                                        CInt(objUserInfo.AuthCounter.BwCounter(objColorManage)), _
                                                        Me.myLimitMaxBw, _
                                                        blnOffToOn _
                                                    )
                        End If
                    End With

                    If blnIsChangedTotalLimitSetting = True Or _
                        blnIsChangedColorLimitSetting = True Or _
                        blnIsChangedBwLimitSetting = True Then
                        If .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Edited Then
                            .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotEdited
                        End If
                    End If
                End If

            End With

        End Sub

        ''' <summary>リストに選択されている項目に対し、結果カウンタ上限設定を反映する</summary>
        ''' <param name="strLimit">適用する上限値</param>
        ''' <param name="intSettingValue">結果カウンタ上限設定の設定値</param>
        ''' <param name="intMaxLimitValue">上限値の最大値</param>
        ''' <param name="intOriginalLimitValue">元の上限値</param>
        ''' <param name="intOriginalCounterValue">元の使用量値</param>
        ''' <param name="blnSettingOffToOn">「無効」→「有効」への変更時は True</param>
        ''' <returns>上限値を変更したかどうか</returns>
        ''' <remarks></remarks>
        Private Function SetLimitSetting( _
                                                            ByRef blnLimitOn As Boolean, _
                                                            ByRef strLimit As String, _
                                                            ByVal intSettingValue As Integer, _
                                                            ByVal intOriginalLimitValue As Integer, _
                                                            ByVal intOriginalCounterValue As Integer, _
                                                            ByVal intMaxLimitValue As Integer, _
                                                            ByVal blnSettingOffToOn As Boolean _
                                                        ) As Boolean

            ' Computes the new limit with the calculation method, clamps it, then writes it only
            ' if the limit is on or is being switched on. For example, AddCounterValue with
            ' counter 120 and setting 50 gives 170. AddOriginalLimitValue with original 99990,
            ' setting 50 and bound 99999 gives 100040, which is clamped to 99999.
            Dim intCalculationedLimitValue As Integer = 0
            Dim blnIsChangedLimitSetting As Boolean = False
            Select Case Me.myCalculationMethod
                Case CalculationMethodType.AddCounterValue  '他機現状の値に加算
                    intCalculationedLimitValue = intOriginalCounterValue + intSettingValue
                Case CalculationMethodType.AddOriginalLimitValue  '元の上限値に加算
                    intCalculationedLimitValue = intOriginalLimitValue + intSettingValue
            End Select
            ' The clamp keeps the written limit within the same 1-to-bound range that Varidator
            ' and the range labels use; any result below 1 becomes 1.
            If intCalculationedLimitValue > intMaxLimitValue Then
                '数値の設定可能な最大値を超えた場合
                intCalculationedLimitValue = intMaxLimitValue
            ElseIf intCalculationedLimitValue < 1 Then
                '設定可能な最小値以下の場合
                intCalculationedLimitValue = 1
            End If

            ' A limit that is already on is always overwritten. An off limit is switched on and
            ' written only when blnSettingOffToOn is true; otherwise both by-reference values are
            ' left unchanged and False is returned.
            If blnLimitOn = True Then
                '「無効」へのは常に行う。 「無効」→「有効」への変更時は「3:元の有効値に設定値を加算した値(上限在)」の時のみカウンターを加算する
                strLimit = intCalculationedLimitValue.ToString
                blnIsChangedLimitSetting = True
            Else
                If blnSettingOffToOn = True Then
                    blnLimitOn = True
                    strLimit = intCalculationedLimitValue.ToString
                    blnIsChangedLimitSetting = True
                End If
            End If

            Return blnIsChangedLimitSetting

        End Function

        ''' <summary>カウンタークリアの設定をトラック情報に反映する</summary>
        ''' <param name="objTrackInfo">情報のインスタンス</param>
        ''' <remarks></remarks>
        Public Sub UpdateCounterClearSettingTrack(ByVal objTrackInfo As DataObjectV71.Device.UserAuth.CTrackInfo)

            ' Flags a track entry for a counter clear only if IsEntry is true and its edit state
            ' is not Entry; an Edited entry is then reset to NoChange.
            With objTrackInfo
                If .IsEntry = True Then

                    If .EditFlag <> DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Entry Then
                        .IsExecuteCounterClear = True
                        If .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Edited Then
                            .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NoChange
                        End If
                    End If

                End If
            End With

        End Sub

        ''' <summary>カウンタークリアの設定をユーザー情報に反映する</summary>
        ''' <param name="objUserInfo">情報のインスタンス</param>
        ''' <remarks></remarks>
        Public Sub UpdateCounterClearSettingUser(ByVal objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo)

            ' Same rule for a user entry, except that an Edited entry is reset to NotEdited.
            With objUserInfo
                If .IsEntry = True Then

                    If .EditFlag <> DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Entry Then
                        .IsExecuteCounterClear = True
                        If .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Edited Then
                            .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotEdited
                        End If
                    End If

                End If
            End With


        End Sub
#End Region

#Region "結果カウンタ関連enumと値メンバ"

        ''' <summary>
        ''' Reported through ErrorPosition by Varidator: TotalChecked when no category is checked,
        ''' and the Limit member of the category whose input failed.
        ''' </summary>
        Public Enum ErrorPositionType
            NoError
            TotalChecked
            ColorChecked
            BwChecked
            TotalLimit
            ColorLimit
            BwLimit
        End Enum

        ''' <summary>
        ''' Held through the Target property; the default is AllItem.
        ''' </summary>
        Public Enum TargetType
            SelectedItem
            AllItem
        End Enum

        ''' <summary>
        ''' Read by SetLimitSetting: AddCounterValue adds the setting value to current usage, and
        ''' AddOriginalLimitValue adds it to the existing limit.
        ''' </summary>
        Public Enum CalculationMethodType
            AddCounterValue
            AddOriginalLimitValue
        End Enum

#End Region

    End Class

End Namespace
