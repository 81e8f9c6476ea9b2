' Validates and applies bulk print-count limit changes for track and user authentication records
' on a settings screen. SetControls must run first: it stores the total, color and mono combo
' boxes and check boxes, and works out each limit's maximum from the parameter definitions.
' Varidator then checks the screen input against those maxima and returns a message key.
' UpdateLimitSetting* and UpdateCounterClearSetting* write new limits or a counter-clear request
' into one record at a time and move Registered records to Modified. The classes in the second
' namespace merge the box limits of many list rows into one bulk-edit state (Compare) and copy the
' edited result back to each row (Move).
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Auth

Namespace GUI.Setting.Authentication

    ''' <summary>
    ''' The setting values, the calculation method and SettingOffToOn are set through properties and
    ''' shared by every Update call. The same instance can be applied to many records in a row,
    ''' because no Update method changes these fields.
    ''' </summary>
    Public Class CResultCounterLimitSetting
#Region "Enum Definition"
        ''' <summary>Enum Definition</summary>
        Public Enum ErrorPositionType
            ''' <summary>エラーなし</summary>
            NoError
            ''' <summary> トータルのチェックボックスが未チェック</summary>
            TotalChecked
            ''' <summary> カラーのチェックボックスが未チェック</summary>
            ColorChecked
            ''' <summary> モノクロのチェックボックスが未チェック</summary>
            BwChecked
            ''' <summary> トータルが範囲外</summary>
            TotalLimit
            ''' <summary> カラーが範囲外</summary>
            ColorLimit
            ''' <summary> モノクロが範囲外</summary>
            BwLimit
        End Enum
        ''' <summary>Enum Definition</summary>
        Public Enum TargetType
            ''' <summary>選択全件</summary>
            SelectedItem
            ''' <summary>全件</summary>
            AllItem
        End Enum
        ''' <summary>Enum Definition</summary>
        Public Enum CalculationMethodType
            ''' <summary>カウンター値を加算</summary>
            AddCounterValue
            ''' <summary>設定しているリミット値を加算</summary>
            AddOriginalLimitValue
        End Enum
#End Region

#Region "Private Variable Area"
        ''' <summary>
        ''' The three maxima are filled by SetControls through GetMax. Each is the upper bound for
        ''' validating input and also the ceiling when SetLimitSetting clamps a computed limit. Each
        ''' is 0 when the definition gives neither a numeric Max nor a numeric MaxLength.
        ''' </summary>
        Private myLimitMaxTotal As Integer              ' トータルのリミットの最大値
        Private myLimitMaxColor As Integer              ' カラーのリミットの最大値
        Private myLimitMaxBw As Integer                 ' モノクロのリミットの最大値
        ''' <summary>
        ''' These control references are stored only by SetControls. Varidator reads them, so it
        ''' cannot run before one SetControls overload has been called.
        ''' </summary>
        Private myComboTotal As Windows.Forms.ComboBox  ' トータル
        Private myComboColor As Windows.Forms.ComboBox  ' カラー
        Private myComboBw As Windows.Forms.ComboBox     ' モノクロ
        Private myCheckTotal As Windows.Forms.CheckBox  ' トータルのチェックボックス
        Private myCheckColor As Windows.Forms.CheckBox  ' カラーのチェックボックス
        Private myCheckBw As Windows.Forms.CheckBox     ' モノクロのチェックボックス
        ''' <summary>
        ''' This is written only on a Varidator failure path. Callers read it through ErrorPosition
        ''' to know which control the returned message refers to.
        ''' </summary>
        Private myErrorPosition As ErrorPositionType = ErrorPositionType.NoError    ' エラーのコントロール位置
        Private myTarget As TargetType = TargetType.AllItem ' 処理対象
        ''' <summary>
        ''' SetLimitSetting reads this to choose the base for the new limit: the current counter or
        ''' the limit already stored.
        ''' </summary>
        Private myCalculationMethod As CalculationMethodType = CalculationMethodType.AddCounterValue ' 計算方法
        ''' <summary>
        ''' A value of -1 or any value of 0 or below makes both Update methods skip that limit
        ''' entirely, so the defaults change nothing until a caller sets a positive value.
        ''' </summary>
        Private mySettingValueTotal As Integer = -1     ' トータルに設定したリミット値
        Private mySettingValueColor As Integer = -1     ' カラーに設定したリミット値
        Private mySettingValueBw As Integer = -1        ' モノクロに設定したリミット値
        ''' <summary>
        ''' This takes effect only for a record whose total, color and mono limits are all OFF. For
        ''' such a record, every limit given a positive setting value is switched ON.
        ''' </summary>
        Private mySettingOffToOn As Boolean = False     ' リミットOFFのものを処理対象とするか否か

        ' UPDATE 2015/01/06 [PC2954] Start
        Private myDataCount As Integer                  ' データの件数
        Private mySelectedItemCount As Integer          ' 選択されている件数
        Private myTotalSettingItemCount As Integer      ' トータルのリミットの設定項目数
        Private myColorSettingItemCount As Integer      ' カラーのリミットの設定項目数
        Private myBwSettingItemCount As Integer          ' モノクロのリミットの設定項目数
        ' UPDATE 2015/01/06 [PC2954] End

        Private myIsMonochrom As Boolean = False        ' モノクロ型か否か
#End Region


#Region "Constructor"
#End Region

#Region "Public Property"
        ''' <summary>
        ''' モノクロ型か否か
        ''' </summary>
        Public WriteOnly Property IsMonochrom() As Boolean
            Set(ByVal value As Boolean)
                ' Both Update methods pass this flag to TotalCounter when they read the current
                ' total counter for the AddCounterValue method.
                myIsMonochrom = value
            End Set
        End Property
        ''' <summary>
        ''' エラーのコントロール位置
        ''' </summary>
        Public ReadOnly Property ErrorPosition() As ErrorPositionType
            Get
                ' After a successful Varidator run this still holds the position from the last
                ' failure, because success does not reset it.
                Return myErrorPosition
            End Get
        End Property
        ''' <summary>
        ''' 処理対象
        ''' </summary>
        Public Property Target() As TargetType
            Get
                Return myTarget
            End Get
            Set(ByVal value As TargetType)
                myTarget = value
            End Set
        End Property
        ''' <summary>
        ''' 計算方法
        ''' </summary>
        Public Property CalculationMethod() As CalculationMethodType
            Get
                Return myCalculationMethod
            End Get
            Set(ByVal value As CalculationMethodType)
                myCalculationMethod = value
            End Set
        End Property
        ''' <summary>
        ''' トータルに設定したリミット値
        ''' </summary>
        Public Property SettingValueTotal() As Integer
            Get
                Return mySettingValueTotal
            End Get
            Set(ByVal value As Integer)
                mySettingValueTotal = value
            End Set
        End Property
        ''' <summary>
        ''' カラーに設定したリミット値
        ''' </summary>
        Public Property SettingValueColor() As Integer
            Get
                Return mySettingValueColor
            End Get
            Set(ByVal value As Integer)
                mySettingValueColor = value
            End Set
        End Property
        ''' <summary>
        ''' モノクロに設定したリミット値
        ''' </summary>
        Public Property SettingValueBw() As Integer
            Get
                Return mySettingValueBw
            End Get
            Set(ByVal value As Integer)
                mySettingValueBw = value
            End Set
        End Property
        ''' <summary>
        ''' リミットOFFのものを処理対象とするか否か
        ''' </summary>
        Public Property SettingOffToOn() As Boolean
            Get
                Return mySettingOffToOn
            End Get
            Set(ByVal value As Boolean)
                mySettingOffToOn = value
            End Set
        End Property

        ' UPDATE 2015/01/06 [PC2954] Start
        ''' <summary>
        ''' データの件数の取得・設定
        ''' </summary>
        ''' <value>データの件数</value>
        ''' <returns>データの件数</returns>
        ''' <remarks></remarks>
        Public Property DataCount() As Integer
            Get
                Return Me.myDataCount
            End Get
            Set(ByVal value As Integer)
                Me.myDataCount = value
            End Set
        End Property

        ''' <summary>
        ''' 選択されている件数の取得・設定
        ''' </summary>
        ''' <value>選択されている件数</value>
        ''' <returns>選択されている件数</returns>
        ''' <remarks></remarks>
        Public Property SelectedItemCount() As Integer
            Get
                Return Me.mySelectedItemCount
            End Get
            Set(ByVal value As Integer)
                Me.mySelectedItemCount = value
            End Set
        End Property

        ''' <summary>
        ''' トータルのリミットの設定項目数
        ''' </summary>
        ''' <value>トータルのリミットの設定項目数</value>
        ''' <returns>トータルのリミットの設定項目数</returns>
        ''' <remarks></remarks>
        Public Property TotalSettingItemCount() As Integer
            Get
                Return Me.myTotalSettingItemCount
            End Get
            Set(ByVal value As Integer)
                Me.myTotalSettingItemCount = value
            End Set
        End Property

        ''' <summary>
        ''' カラーのリミットの設定項目数
        ''' </summary>
        ''' <value>カラーのリミットの設定項目数</value>
        ''' <returns>カラーのリミットの設定項目数</returns>
        ''' <remarks></remarks>
        Public Property ColorSettingItemCount() As Integer
            Get
                Return Me.myColorSettingItemCount
            End Get
            Set(ByVal value As Integer)
                Me.myColorSettingItemCount = value
            End Set
        End Property

        ''' <summary>
        ''' モノクロのリミットの設定項目数
        ''' </summary>
        ''' <value>モノクロのリミットの設定項目数</value>
        ''' <returns>モノクロのリミットの設定項目数</returns>
        ''' <remarks></remarks>
        Public Property BwSettingItemCount() As Integer
            Get
                Return Me.myBwSettingItemCount
            End Get
            Set(ByVal value As Integer)
                Me.myBwSettingItemCount = value
            End Set
        End Property
        ' UPDATE 2015/01/06 [PC2954] End

#End Region


#Region "Public Method"
        ''' <summary>
        ''' ComboとCheckBox、最大値をバインドする
        ''' </summary>
        ''' <param name="objComboTotal">トータルリミットのコンボボックス</param>
        ''' <param name="objCheckTotal">トータルリミットのチェックボックス</param>
        ''' <param name="objLabelTotal">トータルリミットのラベル</param>
        ''' <param name="objComboColor">カラーリミットのコンボボックス</param>
        ''' <param name="objCheckColor">カラーリミットのチェックボックス</param>
        ''' <param name="objLabelColor">カラーリミットのラベル</param>
        ''' <param name="objComboBw">モノクロリミットのコンボボックス</param>
        ''' <param name="objCheckBw">モノクロリミットのチェックボックス</param>
        ''' <param name="objLabelbw">モノクロリミットのラベル</param>
        ''' <param name="objTrackSetting">トラック認証リミット設定情報</param>
        ''' <remarks></remarks>
        Public Sub SetControls( _
            ByVal objComboTotal As Windows.Forms.ComboBox, _
            ByVal objCheckTotal As Windows.Forms.CheckBox, _
            ByVal objLabelTotal As Windows.Forms.Label, _
            ByVal objComboColor As Windows.Forms.ComboBox, _
            ByVal objCheckColor As Windows.Forms.CheckBox, _
            ByVal objLabelColor As Windows.Forms.Label, _
            ByVal objComboBw As Windows.Forms.ComboBox, _
            ByVal objCheckBw As Windows.Forms.CheckBox, _
            ByVal objLabelbw As Windows.Forms.Label, _
            ByVal objTrackSetting As Define.Objects.Auth.CTrackSetting)

            '変数に保持する
            myComboTotal = objComboTotal
            myComboColor = objComboColor
            myComboBw = objComboBw
            myCheckTotal = objCheckTotal
            myCheckColor = objCheckColor
            myCheckBw = objCheckBw

            '最大値を取得する/ラベルとコンボボックスの最大桁数を設定する
            myLimitMaxTotal = GetMax(objTrackSetting.TotalPrint.Limit)
            myLimitMaxColor = GetMax(objTrackSetting.ColorPrint.Limit)
            myLimitMaxBw = GetMax(objTrackSetting.BwPrint.Limit)
            ' A maximum of 99999 gives the label "(1-99999)". The label shows the same bound that
            ' VaridatorItem and SetLimitSetting enforce.
            objLabelTotal.Text = "(1-" & myLimitMaxTotal.ToString & ")"
            objLabelColor.Text = "(1-" & myLimitMaxColor.ToString & ")"
            objLabelbw.Text = "(1-" & myLimitMaxBw.ToString & ")"
            ' MaxLength caps how many characters can be typed into each combo box. This works
            ' alongside the length test in VaridatorItem.
            objComboTotal.MaxLength = CInt(objTrackSetting.TotalPrint.Limit.MaxLength)
            objComboColor.MaxLength = CInt(objTrackSetting.ColorPrint.Limit.MaxLength)
            objComboBw.MaxLength = CInt(objTrackSetting.BwPrint.Limit.MaxLength)

        End Sub
        ''' <summary>
        ''' This overload repeats the steps of the track overload, reading the definitions from a
        ''' user setting instead. Changes to one overload need the same change in the other.
        ''' </summary>
        Public Sub SetControls( _
            ByVal objComboTotal As Windows.Forms.ComboBox, _
            ByVal objCheckTotal As Windows.Forms.CheckBox, _
            ByVal objLabelTotal As Windows.Forms.Label, _
            ByVal objComboColor As Windows.Forms.ComboBox, _
            ByVal objCheckColor As Windows.Forms.CheckBox, _
            ByVal objLabelColor As Windows.Forms.Label, _
            ByVal objComboBw As Windows.Forms.ComboBox, _
            ByVal objCheckBw As Windows.Forms.CheckBox, _
            ByVal objLabelbw As Windows.Forms.Label, _
            ByVal objAuthUserSetting As Define.Objects.Auth.CAuthUserSetting)

            '変数に保持する
            myComboTotal = objComboTotal
            myComboColor = objComboColor
            myComboBw = objComboBw
            myCheckTotal = objCheckTotal
            myCheckColor = objCheckColor
            myCheckBw = objCheckBw

            '最大値を取得する/ラベルとコンボボックスの最大桁数を設定する
            myLimitMaxTotal = GetMax(objAuthUserSetting.TotalPrint.Limit)
            myLimitMaxColor = GetMax(objAuthUserSetting.ColorPrint.Limit)
            myLimitMaxBw = GetMax(objAuthUserSetting.BwPrint.Limit)
            objLabelTotal.Text = "(1-" & myLimitMaxTotal.ToString & ")"
            objLabelColor.Text = "(1-" & myLimitMaxColor.ToString & ")"
            objLabelbw.Text = "(1-" & myLimitMaxBw.ToString & ")"
            objComboTotal.MaxLength = CInt(objAuthUserSetting.TotalPrint.Limit.MaxLength)
            objComboColor.MaxLength = CInt(objAuthUserSetting.ColorPrint.Limit.MaxLength)
            objComboBw.MaxLength = CInt(objAuthUserSetting.BwPrint.Limit.MaxLength)

        End Sub

        ''' <summary>
        ''' 画面入力値チェック（チェック有・範囲）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Varidator() As String
            ' メッセージコード
            Dim strMessage As String = ""
            ' チェックボックスがチェックされているか否か（0:なし、他:あり）
            Dim intCheck As Integer
            '各項目のチェックボックスがチェックされていない場合、エラーとする
            If IsChecked(myCheckTotal) = False AndAlso
               IsChecked(myCheckColor) = False AndAlso
               IsChecked(myCheckBw) = False Then
                ' Input passes this stage when at least one of the three boxes is in the Checked
                ' state. An Indeterminate box counts as unchecked here.
                intCheck = 0
            Else
                intCheck = 1
            End If

            ' Only the all-unchecked case stops here; any other value falls through to the
            ' per-item range checks.
            Select Case intCheck
                Case 0
                    ' With no box checked, the failure is reported against the total position.
                    myErrorPosition = ErrorPositionType.TotalChecked
                    Return "Message_NoChecked"
            End Select

            'Totalの入力ｶｳﾝﾀ数リミット
            strMessage = VaridatorItem(myComboTotal, myCheckTotal, myLimitMaxTotal)
            If strMessage <> "" Then
                myErrorPosition = ErrorPositionType.TotalLimit
                Return strMessage
            End If

            'Colorの入力ｶｳﾝﾀ数リミット
            strMessage = VaridatorItem(myComboColor, myCheckColor, myLimitMaxColor)
            If strMessage <> "" Then
                myErrorPosition = ErrorPositionType.ColorLimit
                Return strMessage
            End If

            'Bwの入力ｶｳﾝﾀ数リミット
            strMessage = VaridatorItem(myComboBw, myCheckBw, myLimitMaxBw)
            If strMessage <> "" Then
                myErrorPosition = ErrorPositionType.BwLimit
                Return strMessage
            End If

            ' When all checks pass, strMessage is still "", so the empty string means success.
            Return strMessage
        End Function

        ''' <summary>
        ''' This applies the configured bulk limit change to one track record. A record is skipped
        ''' when IsEntry is False. Each limit with a positive setting value goes through
        ''' SetLimitSetting, and the record becomes Modified only if it was Registered and at least
        ''' one limit was written. SetControls must have run first so the maxima are known.
        ''' </summary>
        Public Sub UpdateLimitSettingTrack( _
            ByVal objTrackInfo As CTrackInfo, _
            ByVal objColorManage As CUserAndTrack)

            ' トラック基本情報
            With objTrackInfo

                ' 未登録は変更対象外とする
                If .IsEntry = False Then
                    ' The skip happens before any flag or limit is touched, so the record is left
                    ' exactly as it was.
                    Exit Sub
                End If

                ' トータル、カラー、白黒の変更フラグ
                Dim blnFlgTotal As Boolean = False
                ' These flags record which limits were written. Only a write moves Registered to
                ' Modified below; other EditFlag values, such as Appended, stay unchanged.
                Dim blnFlgColor As Boolean = False
                Dim blnFlgBw As Boolean = False

                ' トラック制限設定情報
                With .TrackSetting

                    ' 全てのリミットがＯＦＦの行を処理対象とするか否か
                    Dim blnSettingOffToOn As Boolean = (mySettingOffToOn And
                                                        ((.TotalPrint.IsLimitOn = False) And
                                                         (.ColorPrint.IsLimitOn = False) And
                                                         (.BwPrint.IsLimitOn = False)))

                    ' トータルのリミットを変更するか否か
                    If mySettingValueTotal > 0 Then

                        ' blnSettingOffToOn is fixed before any call. Switching total ON here
                        ' therefore does not stop color and mono from also being switched ON for
                        ' the same all-OFF record. IsLimitOn and Limit are properties passed
                        ' ByRef, so VB writes the updated values back into TotalPrint after the
                        ' call.
                        blnFlgTotal = SetLimitSetting(
                            .TotalPrint.IsLimitOn,
                            .TotalPrint.Limit,
                            mySettingValueTotal,
                            .TotalPrint.LimitValue,
                            objTrackInfo.TrackCounter.TotalCounter(myIsMonochrom),
                            myLimitMaxTotal,
                            blnSettingOffToOn)

                    End If

                    ' カラーのリミットを変更するか否か
                    If mySettingValueColor > 0 Then

                        ' The color counter is read through objColorManage, while the total
                        ' counter depends on the IsMonochrom flag.
                        blnFlgColor = SetLimitSetting(
                            .ColorPrint.IsLimitOn,
                            .ColorPrint.Limit,
                            mySettingValueColor,
                            .ColorPrint.LimitValue,
                            objTrackInfo.TrackCounter.ColorCounter(objColorManage),
                            myLimitMaxColor,
                            blnSettingOffToOn)

                    End If

                    ' モノクロのリミットを変更するか否か
                    If mySettingValueBw > 0 Then

                        ' The mono limit follows the same rule, clamped to myLimitMaxBw.
                        blnFlgBw = SetLimitSetting(
                            .BwPrint.IsLimitOn,
                            .BwPrint.Limit,
                            mySettingValueBw,
                            .BwPrint.LimitValue,
                            objTrackInfo.TrackCounter.BwCounter(objColorManage),
                            myLimitMaxBw,
                            blnSettingOffToOn)

                    End If

                End With


                ' トータルかカラーかモノクロのリミットのいずれかを変更する場合
                If (blnFlgTotal Or blnFlgColor Or blnFlgBw) AndAlso
                    (.EditFlag = EEditFlag.Registered) Then

                    ' 既存データかつユーザー情報を変更する場合
                    .EditFlag = EEditFlag.Modified

                End If

            End With

        End Sub

        ''' <summary>
        ''' This is the user-record version of UpdateLimitSettingTrack, reading AuthUserSetting and
        ''' AuthCounter in place of TrackSetting and TrackCounter. The steps and the EditFlag rule
        ''' are the same, so the two methods need to change together.
        ''' </summary>
        Public Sub UpdateLimitSettingUser( _
            ByVal objUserInfo As CUserInfo, _
            ByVal objColorManage As CUserAndTrack)

            ' ユーザー基本情報
            With objUserInfo

                ' 未登録は変更対象外とする
                If .IsEntry = False Then
                    Exit Sub
                End If

                ' トータル、カラー、白黒の変更フラグ
                Dim blnFlgTotal As Boolean = False
                ' Only a written limit moves Registered to Modified below; other EditFlag values stay
                ' unchanged.
                Dim blnFlgColor As Boolean = False
                Dim blnFlgBw As Boolean = False

                ' ユーザー制限設定情報
                With .AuthUserSetting

                    ' 全てのリミットがＯＦＦの行を処理対象とするか否か
                    Dim blnSettingOffToOn As Boolean = (mySettingOffToOn And
                                                        ((.TotalPrint.IsLimitOn = False) And
                                                         (.ColorPrint.IsLimitOn = False) And
                                                         (.BwPrint.IsLimitOn = False)))

                    ' トータルのリミットを変更するか否か
                    If mySettingValueTotal > 0 Then

                        ' IsLimitOn and Limit are written back into TotalPrint after the call,
                        ' because VB copies a ByRef property argument back on return.
                        blnFlgTotal = SetLimitSetting(
                            .TotalPrint.IsLimitOn,
                            .TotalPrint.Limit,
                            mySettingValueTotal,
                            .TotalPrint.LimitValue,
                            objUserInfo.AuthCounter.TotalCounter(myIsMonochrom),
                            myLimitMaxTotal,
                            blnSettingOffToOn)

                    End If

                    ' カラーのリミットを変更するか否か
                    If mySettingValueColor > 0 Then

                        ' Whether the color limit may be switched ON was already decided from all
                        ' three limits before the first call.
                        blnFlgColor = SetLimitSetting(
                            .ColorPrint.IsLimitOn,
                            .ColorPrint.Limit,
                            mySettingValueColor,
                            .ColorPrint.LimitValue,
                            objUserInfo.AuthCounter.ColorCounter(objColorManage),
                            myLimitMaxColor,
                            blnSettingOffToOn)

                    End If

                    ' モノクロのリミットを変更するか否か
                    If mySettingValueBw > 0 Then

                        ' The mono limit uses its own counter from objColorManage and its own
                        ' maximum.
                        blnFlgBw = SetLimitSetting(
                            .BwPrint.IsLimitOn,
                            .BwPrint.Limit,
                            mySettingValueBw,
                            .BwPrint.LimitValue,
                            objUserInfo.AuthCounter.BwCounter(objColorManage),
                            myLimitMaxBw,
                            blnSettingOffToOn)

                    End If

                End With


                ' トータルかカラーかモノクロのリミットのいずれかを変更する場合
                If (blnFlgTotal Or blnFlgColor Or blnFlgBw) AndAlso
                    (.EditFlag = EEditFlag.Registered) Then

                    ' 既存データかつユーザー情報を変更する場合
                    .EditFlag = EEditFlag.Modified

                End If

            End With

        End Sub

        ''' <summary>
        ''' カウンタークリアの設定（トラック認証）
        ''' </summary>
        ''' <param name="objTrackInfo">対象情報</param>
        ''' <remarks></remarks>
        Public Sub UpdateCounterClearSettingTrack(ByVal objTrackInfo As CTrackInfo)

            ' This method reads no controls or settings fields, so it can be called without
            ' SetControls having run.
            With objTrackInfo

                ' 対象がない場合は、処理を行わない
                If .IsEntry = False Then
                    ' Records with IsEntry False are left untouched, including their EditFlag.
                    Exit Sub
                End If

                ' 新規の場合は、処理を行わない
                If .EditFlag = EEditFlag.Appended Then
                    ' Records flagged Appended are skipped, so IsExecuteCounterClear is not set
                    ' on them.
                    Exit Sub
                End If

                ' カウンタークリアを実行する
                .IsExecuteCounterClear = True

                ' DBに既に登録されていた場合は、更新として登録する
                If .EditFlag = EEditFlag.Registered Then
                    ' Only Registered changes to Modified; any other EditFlag is kept while the clear
                    ' flag is still set.
                    .EditFlag = EEditFlag.Modified
                End If

            End With

        End Sub

        ''' <summary>
        ''' カウンタークリアの設定（ユーザー認証）
        ''' </summary>
        ''' <param name="objUserInfo">対象情報</param>
        ''' <remarks></remarks>
        Public Sub UpdateCounterClearSettingUser(ByVal objUserInfo As CUserInfo)

            ' This user version follows the same steps as UpdateCounterClearSettingTrack and needs
            ' no prior SetControls call.
            With objUserInfo

                ' 対象がない場合は、処理を行わない
                If .IsEntry = False Then
                    ' An absent entry keeps both its clear flag and its EditFlag.
                    Exit Sub
                End If

                ' 新規の場合は、処理を行わない
                If .EditFlag = EEditFlag.Appended Then
                    ' Appended records are skipped and keep IsExecuteCounterClear unchanged.
                    Exit Sub
                End If

                ' カウンタークリアを実行する
                .IsExecuteCounterClear = True

                ' DBに既に登録されていた場合は、更新として登録する
                If .EditFlag = EEditFlag.Registered Then
                    ' Only Registered changes to Modified; any other EditFlag is kept.
                    .EditFlag = EEditFlag.Modified
                End If
            End With

        End Sub
#End Region

#Region "Private Method"
        ''' <summary>
        ''' 入力項目の最大値を返却する
        ''' </summary>
        ''' <param name="objDefineItem">パラメータから取得した項目定義</param>
        ''' <returns>最大値</returns>
        ''' <remarks></remarks>
        Private Function GetMax(objDefineItem As Defines.Parameter.CDefineItem) As Integer
            ' A numeric Max takes priority over MaxLength. For example, Max "500" gives a bound of
            ' 500 even if MaxLength would allow more digits.
            If IsNumeric(objDefineItem.Max) Then
                Return CInt(objDefineItem.Max)
            End If

            If IsNumeric(objDefineItem.MaxLength) Then
                ' Without a numeric Max, the bound is the largest number with MaxLength digits.
                ' For example, MaxLength "5" pads "" to "99999" and returns 99999.
                Return CInt("".PadLeft(CInt(objDefineItem.MaxLength), "9"c))
            End If

            ' A result of 0 makes every checked value fail VaridatorItem, because any value of 1
            ' or more exceeds it. The label then reads "(1-0)".
            Return 0
        End Function

        ''' <summary>
        ''' Combo、Checkによる変更が行われた時に実施する
        ''' </summary>
        ''' <param name="objCombo"></param>
        ''' <param name="objCheck"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function VaridatorItem(ByVal objCombo As Windows.Forms.ComboBox, _
                                       ByVal objCheck As Windows.Forms.CheckBox, _
                                       ByVal intLimitMax As Integer) As String

            '各項目のチェックボックスがチェックされていれば、値のチェックを行う
            If IsChecked(objCheck) = True Then

                ' Select Case True takes the first case that is True, so the order below decides
                ' which message is returned.
                Select Case True
                    ' Empty or non-numeric text fails first, before any CInt conversion is tried.
                    Case IsNumeric(objCombo.Text) = False
                        Return "Message_NoNumeric"

                    ' A minus sign gets its own message, so "-5" is reported as a minus error
                    ' rather than as out of range.
                    Case InStr(objCombo.Text, "-") <> 0
                        Return "Message_CannotInputMinus"

                    ' The length test runs before CInt. With a maximum of 99999, the text "100000"
                    ' has 6 characters against 5 and fails here without being converted.
                    Case Len(objCombo.Text) > Len(intLimitMax.ToString)
                        Return "Message_Limit_Over"

                    ' Or evaluates both sides, so CInt runs twice. Text "0" fails because 0 < 1,
                    ' and "100001" with a maximum of 100000 fails the upper bound. Decimal text
                    ' passes IsNumeric and is rounded by CInt before this comparison.
                    Case CInt(objCombo.Text) > intLimitMax _
                        Or CInt(objCombo.Text) < 1
                        Return "Message_Limit_Over"

                End Select

            End If

            ' Reached when the box is not checked or when every case above was False.
            Return ""

        End Function

        ''' <summary>
        ''' チェックボックスがチェックされいてるか否か
        ''' </summary>
        ''' <param name="objCheckBox">チェックボックス</param>
        ''' <returns>True:されている、False:されてない</returns>
        ''' <remarks></remarks>
        Private Function IsChecked(objCheckBox As Windows.Forms.CheckBox) As Boolean
            ' Only CheckState.Checked counts. Indeterminate and Unchecked both return False.
            Select Case objCheckBox.CheckState
                Case Windows.Forms.CheckState.Checked
                    Return True
            End Select

            Return False
        End Function

        ''' <summary>
        ''' リミット設定
        ''' </summary>
        ''' <param name="blnLimitOn">リミットの有効・無効</param>
        ''' <param name="strLimit">リミット値</param>
        ''' <param name="intSettingValue">処理対象に設定しているリミット値</param>
        ''' <param name="intOriginalLimitValue">元々設定しているリミット値</param>
        ''' <param name="intOriginalCounterValue">元々設定しているカウンター値</param>
        ''' <param name="intMaxLimitValue">リミット数の最大値</param>
        ''' <param name="blnSettingOffToOn">リミットOFFのものを処理対象とするか否か</param>
        ''' <returns>更新されたか否か</returns>
        ''' <remarks></remarks>
        Private Function SetLimitSetting(
            ByRef blnLimitOn As Boolean,
            ByRef strLimit As String,
            ByVal intSettingValue As Integer,
            ByVal intOriginalLimitValue As Integer,
            ByVal intOriginalCounterValue As Integer,
            ByVal intMaxLimitValue As Integer,
            ByVal blnSettingOffToOn As Boolean) As Boolean

            ' The value stays 0 if myCalculationMethod matches neither case, and the clamp below
            ' then raises it to 1.
            Dim intTempValue As Integer = 0             ' リミット設定仮変数
            ' The function name serves as the result variable. It stays False unless a limit is
            ' actually written below.
            SetLimitSetting = False                     ' 更新結果初期化

            ' リミット設定方法によりリミット設定仮変数にリミットを加算する
            Select Case myCalculationMethod
                Case CalculationMethodType.AddCounterValue
                    ' For example, a counter of 120 plus a setting of 50 gives a new limit of 170.
                    intTempValue = intOriginalCounterValue + intSettingValue
                Case CalculationMethodType.AddOriginalLimitValue
                    ' For example, a stored limit of 300 plus a setting of 50 gives 350, ignoring
                    ' the counter.
                    intTempValue = intOriginalLimitValue + intSettingValue
            End Select

            ' リミット数が最大値を超える場合は、最大値を設定する
            ' リミット数が0以下の場合は、1を設定する
            If intTempValue > intMaxLimitValue Then
                ' For example, 99990 + 50 with a maximum of 99999 is stored as 99999.
                intTempValue = intMaxLimitValue
            ElseIf intTempValue < 1 Then
                ' This keeps the stored limit inside the 1 to maximum range that Varidator
                ' enforces on typed input.
                intTempValue = 1
            End If

            ' リミットがOFF状態でない場合又は
            ' リミットOFFのものを処理対象とする場合
            ' リミット設定を行う
            If blnLimitOn = True Then
                ' The limit is stored as text. IsLimitOn is left as it is because it is already
                ' ON.
                strLimit = intTempValue.ToString
                SetLimitSetting = True
            ElseIf blnSettingOffToOn = True Then
                ' An OFF limit is switched ON only when the caller decided that all three limits
                ' of the record are OFF and SettingOffToOn is set. Otherwise the computed value is
                ' discarded and False is returned.
                blnLimitOn = True
                strLimit = intTempValue.ToString
                SetLimitSetting = True
            End If

            ' True means Limit, and possibly IsLimitOn, changed. The Update methods use this to
            ' decide whether the record becomes Modified.
            Return SetLimitSetting
        End Function
#End Region

    End Class
End Namespace

Namespace GUI.Setting.Authentication.Parameter
    ''' <summary>
    ''' リミットBox情報
    ''' </summary>
    Public Class CBoxLimitSetting

#Region " Variables "
        ''' <summary>リミットBox情報</summary>
        Private myBoxLimit As New CLimitBox
        ''' <summary>BOXリミット設定を一括設定するかどうか</summary>
        Private myExecuteBoxLimitSetting As Boolean = False
#End Region 'Variables

#Region " Properties "
        ''' <summary> データセット同士が等しいか否かを返す </summary>
        Public ReadOnly Property Equals() As Boolean
            Get
                ' This is True only while both the on/off flag and the limit text have matched in
                ' every Compare call made so far.
                Return myBoxLimit.Equals
            End Get
        End Property

        ''' <summary> BOXリミット </summary>
        Public Property BoxLimit() As CLimitBox
            Get
                ' Compare and Move delegate to this object, so replacing it discards the state
                ' accumulated by earlier Compare calls.
                Return myBoxLimit
            End Get
            Set(ByVal value As CLimitBox)
                myBoxLimit = value
            End Set
        End Property

        ''' <summary> BOXリミット設定を一括設定するかどうか </summary>
        Public Property ExecuteBoxLimitSetting() As Boolean
            Get
                ' This gate applies only to Move. Compare always runs and updates the merged state
                ' whatever its value.
                Return myExecuteBoxLimitSetting
            End Get
            Set(ByVal value As Boolean)
                myExecuteBoxLimitSetting = value
            End Set
        End Property
#End Region 'Properties

#Region " Methods"
        ''' <summary> オーナー情報を比較する </summary>
        ''' <param name="objEdit">編集後情報(比較元)</param>
        ''' <param name="objList">一覧表の情報(比較先)</param>
        Public Sub Compare( _
        ByRef objEdit As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
        ByVal objList As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting)
            ' 基本情報
            myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
        End Sub

        ''' <summary> オーナー情報を比較する </summary>
        ''' <param name="objEdit">編集後情報(比較元)</param>
        ''' <param name="objList">一覧表の情報(比較先)</param>
        Public Sub Compare( _
       ByRef objEdit As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, _
       ByVal objList As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting)
            ' 基本情報
            myBoxLimit.Compare(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
        End Sub

        ''' <summary> オーナー情報を変更する </summary>
        ''' <param name="objEdit">編集後情報(移動元)</param>
        ''' <param name="objList">一覧表の情報(移動先)</param>
        Public Sub Move( _
        ByRef objEdit As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
        ByVal objList As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting)
            ' When the flag is False, the list row's box limit is not written at all. When it is
            ' True, CLimitBox decides whether the values are copied.
            If myExecuteBoxLimitSetting Then
                ' 基本情報
                myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
            End If
        End Sub

        ''' <summary> オーナー情報を変更する </summary>
        ''' <param name="objEdit">編集後情報(移動元)</param>
        ''' <param name="objList">一覧表の情報(移動先)</param>
        Public Sub Move( _
        ByRef objEdit As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByVal objList As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting)
            ' The user-setting overload uses the same gate and copies the same two BoxNumberLimit
            ' fields.
            If myExecuteBoxLimitSetting Then
                ' 基本情報
                myBoxLimit.Move(objEdit.BoxNumberLimit.IsLimitOn, objEdit.BoxNumberLimit.Limit, objList.BoxNumberLimit.IsLimitOn, objList.BoxNumberLimit.Limit)
            End If
        End Sub
#End Region 'Methods
    End Class

    ''' <summary>
    ''' チェックボックス項目情報
    ''' </summary>
    Public Class CCheckBox

#Region " Variables "
        ''' <summary>チェックボックスの状態</summary>
        Private myCheckState As CheckState = False
        ''' <summary>データセット同士が等しいか否か</summary>
        Private myEquals As Boolean = True
#End Region 'Variables

#Region " Properties "
        ''' <summary> データセット同士が等しいか否かを返す </summary>
        Public Property Equals() As Boolean
            Get
                ' This becomes False on the first mismatch Compare finds and never returns to True
                ' inside this class.
                Return myEquals
            End Get
            Set(ByVal value As Boolean)
                myEquals = value
            End Set
        End Property
        ''' <summary> チェックボックスの状態 </summary>
        Public Property CheckState() As CheckState
            Get
                ' The field starts from False, which converts to CheckState.Unchecked. Move copies
                ' the value when the state is Unchecked or Checked and blocks the copy only when
                ' it is Indeterminate.
                Return myCheckState
            End Get
            Set(ByVal value As CheckState)
                myCheckState = value
            End Set
        End Property
#End Region 'Properties

#Region " Methods"
        ''' <summary> チェックボックス選択状態を比較する </summary>
        ''' <param name="blnEdit">チェックボックス(比較元)</param>
        ''' <param name="blnList">一覧表の情報(比較先)</param>
        Public Sub Compare(ByRef blnEdit As Boolean, ByVal blnList As Boolean)
            ' リストが未チェックの状態でデータの不一致がある場合は、一括設定の状態は不定にする
            If myCheckState = Windows.Forms.CheckState.Unchecked Then
                ' Compare only looks for mismatches while the state is Unchecked. A state set to
                ' Checked from outside, or one already made Indeterminate, ignores every later
                ' row.
                If blnList <> blnEdit Then
                    ' For example, comparing an edit value of True against list rows True, True,
                    ' False turns the state Indeterminate at the third row. After that, Move
                    ' leaves every row alone.
                    myCheckState = Windows.Forms.CheckState.Indeterminate
                    myEquals = False
                End If
            End If
        End Sub

        ''' <summary> チェックボックス選択状態を変更する </summary>
        ''' <param name="blnEdit">チェックボックス(移動元)</param>
        ''' <param name="blnList">一覧表の情報(移動先)</param>
        Public Sub Move(ByRef blnEdit As Boolean, ByRef blnList As Boolean)
            ' 一括設定が不定の場合は、情報には反映しない
            If myCheckState <> Windows.Forms.CheckState.Indeterminate Then
                ' リストの情報に反映する
                blnList = blnEdit
            End If
        End Sub
#End Region 'Methods
    End Class

    ''' <summary>
    ''' コンボボックス項目情報
    ''' </summary>
    Public Class CComboBox
#Region " Variables "
        ''' <summary>チェックボックスの状態</summary>
        Private myCheckState As CheckState = False
        ''' <summary>データセット同士が等しいか否か</summary>
        Private myEquals As Boolean = True
#End Region 'Variables

#Region " Properties "
        ''' <summary> チェックボックスの状態 </summary>
        Public Property CheckState() As CheckState
            Get
                ' Unlike CCheckBox, Move here copies the edit text into the list only when this
                ' state is exactly Checked. The default Unchecked state therefore copies nothing.
                Return myCheckState
            End Get
            Set(ByVal value As CheckState)
                myCheckState = value
            End Set
        End Property
        ''' <summary> データセット同士が等しいか否かを返す </summary>
        Public Property Equals() As Boolean
            Get
                ' This starts True, and once Compare clears it, later Compare calls do nothing.
                Return myEquals
            End Get
            Set(ByVal value As Boolean)
                myEquals = value
            End Set
        End Property
#End Region 'Properties

#Region " Methods"
        ''' <summary> チェックボックス選択状態を比較する </summary>
        ''' <param name="strEdit">編集後情報(比較元)</param>
        ''' <param name="strList">一覧表の情報(比較先)</param>
        Public Sub Compare(ByRef strEdit As String, ByRef strList As String)
            ' リストが未チェックの状態でデータの不一致がある場合は、一括設定の状態は不定にする
            If myEquals Then
                ' For example, an edit text of "A" against rows "A" then "B" clears the edit text
                ' at the second row. A third row "A" is not compared again, because myEquals is
                ' already False.
                If strList <> strEdit Then
                    ' Blanking the edit text signals that the rows held different values.
                    strEdit = ""
                    myEquals = False
                End If
            End If
        End Sub

        ''' <summary> チェックボックス選択状態を変更する </summary>
        ''' <param name="strEdit">編集後情報(移動元)</param>
        ''' <param name="strList">一覧表の情報(移動先)</param>
        Public Sub Move(ByRef strEdit As String, ByRef strList As String)
            ' 一括設定でONにした場合のみ、情報を移送する
            If myCheckState = Windows.Forms.CheckState.Checked Then
                ' リストの情報に反映する
                strList = strEdit
            End If
        End Sub
#End Region 'Methods
    End Class

    ''' <summary>
    ''' 枚数リミット項目情報
    ''' </summary>
    Public Class CLimitBox
#Region " Variables "

        ''' <summary>
        ''' This tracks the on/off side of the box limit. Its CheckState is the state exposed by
        ''' CheckState and read by Move.
        ''' </summary>
        Private myCheckBox As New CCheckBox
        ''' <summary>
        ''' This tracks whether the limit text matched across rows. Compare reads and clears its
        ''' Equals.
        ''' </summary>
        Private myTextBox As New CTextBox
#End Region 'Variables

#Region " Properties "
        ''' <summary> データセット同士が等しいか否かを返す </summary>
        Public ReadOnly Property Equals() As Boolean
            Get
                ' A single mismatch on either the flag or the text makes the whole box limit
                ' report not equal.
                Return myCheckBox.Equals And myTextBox.Equals
            End Get
        End Property

        ''' <summary> チェックボックスの状態 </summary>
        Public Property CheckState() As CheckState
            Get
                Return myCheckBox.CheckState
            End Get
            Set(ByVal value As CheckState)
                ' Setting Checked or Indeterminate from outside stops Compare from comparing any
                ' further rows, because Compare runs only while this state is Unchecked.
                myCheckBox.CheckState = value
            End Set
        End Property

#End Region 'Properties

#Region " Methods"
        ''' <summary> 枚数リミットを比較する </summary>
        ''' <param name="blnEdit">チェックボックス(比較元)</param>
        ''' <param name="strEdit">テキストボックス(比較元)</param>
        ''' <param name="blnList">一覧表の情報(比較先)</param>
        ''' <param name="strList">一覧表の情報(比較先)</param>
        Public Sub Compare(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)
            ' リストが未チェックの状態でデータの不一致がある場合は、一括設定の状態は不定にする
            If myCheckBox.CheckState = Windows.Forms.CheckState.Unchecked Then
                ' The on/off flags are compared first. The limit text is only compared while the
                ' flags still agree.
                If blnList <> blnEdit Then
                    myCheckBox.CheckState = Windows.Forms.CheckState.Indeterminate
                    ' A mixed on/off state also resets the edit limit text to "0", and the later
                    ' Move never copies it because the state is now Indeterminate.
                    strEdit = "0"
                    myCheckBox.Equals = False
                Else
                    ' After the first text mismatch, later rows are not compared, so strEdit stays
                    ' "0".
                    If myTextBox.Equals Then
                        ' For example, rows with the limit ON and limits "100" and "200" set the
                        ' edit text to "0" at the second row while the check state stays
                        ' Unchecked.
                        If Not strList = strEdit Then
                            strEdit = "0"
                            myTextBox.Equals = False
                        End If
                    End If
                End If
            End If

        End Sub

        ''' <summary> オーナー情報を変更する </summary>
        ''' <param name="blnEdit">チェックボックス(移動元)</param>
        ''' <param name="strEdit">テキストボックス(移動元)</param>
        ''' <param name="blnList">一覧表の情報(移動先)</param>
        ''' <param name="strList">一覧表の情報(移動先)</param>
        Public Sub Move(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)
            ' 一括設定が不定の場合以外は、情報を移送する
            If Not myCheckBox.CheckState = Windows.Forms.CheckState.Indeterminate Then
                ' Both the on/off flag and the limit text are copied together, including a "0"
                ' text left by a text mismatch in Compare.
                blnList = blnEdit
                ' strList is ByRef, so passing a property such as BoxNumberLimit.Limit lets VB
                ' write the new text back into the list row after the call.
                strList = strEdit
            End If
        End Sub
#End Region 'Methods
    End Class
End Namespace
