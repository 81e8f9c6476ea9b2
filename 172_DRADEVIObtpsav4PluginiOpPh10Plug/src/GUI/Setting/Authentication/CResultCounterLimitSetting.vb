' Checks and applies the print-count limits (total, color, black-and-white) that a settings dialog
' edits for a track entry or an authenticated user. SetControls runs first: it keeps the three
' combo and check box pairs, derives each column's maximum from the record's limit definition and
' writes the "(1-max)" hint labels. Varidator then checks each checked column against its maximum
' and stores where the first failure lies in ErrorPosition. The UpdateLimitSetting methods take
' the SettingValue and CalculationMethod properties set by the caller, compute a clamped limit per
' column through SetLimitSetting and write it into the record. The UpdateCounterClearSetting
' methods only flag records for a counter reset.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Auth
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines.Parameter
Namespace GUI.Setting.Authentication
Public Class CResultCounterLimitSetting
#Region "==================列挙体定義=================="

    ''' <summary>
    ''' Where Varidator found its first error: TotalChecked is used when no column is checked at
    ''' all, and the Limit values name the column whose entry failed.
    ''' </summary>
    Public Enum ErrorPositionType
        NoError          ' エラーなし
        TotalChecked     ' Includeがチェックなし
        ColorChecked     ' Includeがチェックなし
        BwChecked        ' Includeがチェックなし
        TotalLimit       ' 範囲外
        ColorLimit       ' 範囲外
        BwLimit          ' 範囲外
    End Enum

    ''' <summary>
    ''' Whether the caller applies the settings to the selected rows or to every row; the value is
    ''' stored and returned through Target.
    ''' </summary>
    Public Enum TargetType
        SelectedItem     ' 選択項目
        AllItem          ' 全項目
    End Enum

    ''' <summary>
    ''' Chooses the base that SetLimitSetting adds the setting value to: the record's current
    ''' counter, or its existing limit value.
    ''' </summary>
    Public Enum CalculationMethodType
        AddCounterValue   ' カウンター値に加算
        AddOriginalLimitValue   ' Limit値に加算
    End Enum

#End Region

#Region "==================内部変数==================="

    '' 設定欄の最大値
    Private myLimitMaxTotal As Integer
    Private myLimitMaxColor As Integer
    Private myLimitMaxBw As Integer

    ''' <summary>
    ''' Controls handed in by SetControls and kept by reference, so Varidator reads whatever the
    ''' user has typed since; they must be set before Varidator runs, because it reads their Text
    ''' and CheckState.
    ''' </summary>
    Private myComboTotal As ComboBox
    Private myComboColor As ComboBox
    Private myComboBw As ComboBox
    Private myCheckTotal As CheckBox
    Private myCheckColor As CheckBox
    Private myCheckBw As CheckBox
    ''' <summary>
    ''' Starts as NoError and is assigned only on a failing Varidator path, so read it only after a
    ''' non-empty result.
    ''' </summary>
    Private myErrorPosition As ErrorPositionType = ErrorPositionType.NoError
    Private myTarget As TargetType = TargetType.AllItem
    Private myCalculationMethod As CalculationMethodType = CalculationMethodType.AddCounterValue

    ''' <summary>
    ''' The -1 default, or any value below 1, leaves that column untouched, because the
    ''' UpdateLimitSetting methods act only on positive values.
    ''' </summary>
    Private mySettingValueTotal As Integer = -1
    Private mySettingValueColor As Integer = -1
    Private mySettingValueBw As Integer = -1
    ''' <summary>
    ''' A request to switch an off limit on. The update methods honor it only when all three of a
    ''' record's limits are currently off.
    ''' </summary>
    Private mySettingOffToOn As Boolean = False
    Private myDataCount As Integer
    Private mySelectedItemCount As Integer
    '========================================================
    'GUID : 26086D5B-CABD-472c-AE98-EE73093E84CB
    'JIG : 1/3 Change(機能制限対応）
    'Date : 2011/01/19
    '========================================================
    Private myTotalSettingItemCount As Integer  'Total列の設定をONにしている項目数カウント用
    Private myColorSettingItemCount As Integer  'Color列の設定をONにしている項目数カウント用
    Private myBwSettingItemCount As Integer     'B/W列の設定をONにしている項目数カウント用
    '========================================================
    'GUID : E8044A8B-3BF6-2001-A9A2-D127E653F8DC
    'JIG : 2/3 Change(機能制限対応）
    'Date : 2011/07/22
    '========================================================
    ''' <summary>選択項目の総数</summary>
    ''' <remarks></remarks>
    Public Property DataCount() As Integer
        Get
            Return myDataCount
        End Get
        Set(ByVal value As Integer)
            myDataCount = value
        End Set
    End Property
    '========================================================
    'JIG : 2/3 Change(機能制限対応）
    'EndProc
    '========================================================
    '========================================================
    'GUID : 26086D5B-CABD-472c-AE98-EE73093E84CB
    'JIG : 2/3 Change(機能制限対応）
    'Date : 2011/01/19
    '========================================================
    ''' <summary>Total列の設定をONにしている項目数</summary>
    ''' <remarks></remarks>
    Public Property TotalSettingItemCount() As Integer
        Get
            Return myTotalSettingItemCount
        End Get
        Set(ByVal value As Integer)
            myTotalSettingItemCount = value
        End Set
    End Property
    ''' <summary>Color列の設定をONにしている項目数</summary>
    ''' <remarks></remarks>
    Public Property ColorSettingItemCount() As Integer
        Get
            Return myColorSettingItemCount
        End Get
        Set(ByVal value As Integer)
            myColorSettingItemCount = value
        End Set
    End Property
    ''' <summary>B/W列の設定をONにしている項目数</summary>
    ''' <remarks></remarks>
    Public Property BwSettingItemCount() As Integer
        Get
            Return myBwSettingItemCount
        End Get
        Set(ByVal value As Integer)
            myBwSettingItemCount = value
        End Set
    End Property
    '========================================================
    'JIG : 3/3 Change(機能制限対応）
    'EndProc
    '========================================================

#End Region

#Region "==================外部プロパティ=================="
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
    ''' <summary>
    ''' Read by SetLimitSetting for every column, so set it before calling the UpdateLimitSetting
    ''' methods.
    ''' </summary>
    Public Property CalculationMethod() As CalculationMethodType
        Get
            Return myCalculationMethod
        End Get
        Set(ByVal value As CalculationMethodType)
            myCalculationMethod = value
        End Set
    End Property
    Public Property SettingValueTotal() As Integer
        Get
            Return mySettingValueTotal
        End Get
        Set(ByVal value As Integer)
            mySettingValueTotal = value
        End Set
    End Property
    Public Property SettingValueColor() As Integer
        Get
            Return mySettingValueColor
        End Get
        Set(ByVal value As Integer)
            mySettingValueColor = value
        End Set
    End Property
    Public Property SettingValueBw() As Integer
        Get
            Return mySettingValueBw
        End Get
        Set(ByVal value As Integer)
            mySettingValueBw = value
        End Set
    End Property
    Public Property SettingOffToOn() As Boolean
        Get
            Return mySettingOffToOn
        End Get
        Set(ByVal value As Boolean)
            mySettingOffToOn = value
        End Set
    End Property

    '========================================================
    'GUID : 26086D5B-CABD-472c-AE98-EE73093E84CB
    'JIG : 2/3 Change(機能制限対応）
    'Date : 2011/01/19
    '========================================================
    '========================================================
    'GUID : E8044A8B-3BF6-2001-A9A2-D127E653F8DC
    'JIG : 2/3 Change(機能制限対応）
    'Date : 2011/07/22
    '========================================================
    Public Property SelectedItemCount() As Integer
        Get
            Return mySelectedItemCount
        End Get
        Set(ByVal value As Integer)
            mySelectedItemCount = value
        End Set
    End Property
    '========================================================
    'JIG : 2/3 Change(機能制限対応）
    'EndProc
    '========================================================
#End Region

#Region "==================外部メソッド=================="

    '-------------------------------------------------
    'GUID:DA0E7918-01CC-4ec8-BE7D-F696FDBE2F2B
    '機能制限設定（トラック）
    '-------------------------------------------------
    ''' <summary>
    ''' (トラック)各コントロールをセット
    ''' </summary>
    '''<param name="objComboTotal">Total数のコンボボックス</param>
    '''<param name="objCheckTotal">Total数の有効ON/OFFチェックボックス</param>
    '''<param name="objLabelTotal">Total数のラベル</param>
    '''<param name="objComboColor">カラー枚数のコンボボックス</param>
    '''<param name="objCheckColor">カラー枚数の有効ON/OFFチェックボックス</param>
    '''<param name="objLabelColor">カラー枚数のラベル</param>
    '''<param name="objComboBw">モノクロ枚数のコンボボックス</param>
    '''<param name="objCheckBw">モノクロ枚数の有効ON/OFFチェックボックス</param>
    '''<param name="objLabelbw">モノクロ枚数のラベル</param>
    '''<param name="objTrackSetting">付属情報を持つシートオブジェクト</param>
    ''' <remarks></remarks>
    Public Sub SetControls(ByVal objComboTotal As ComboBox, _
                           ByVal objCheckTotal As CheckBox, _
                           ByVal objLabelTotal As Label, _
                           ByVal objComboColor As ComboBox, _
                           ByVal objCheckColor As CheckBox, _
                           ByVal objLabelColor As Label, _
                           ByVal objComboBw As ComboBox, _
                           ByVal objCheckBw As CheckBox, _
                           ByVal objLabelbw As Label, _
                           ByVal objTrackSetting As CTrackSetting _
                           )

        ' Whichever SetControls overload ran last decides the controls and maxima that Varidator
        ' and the update methods use.
        myComboTotal = objComboTotal
        myComboColor = objComboColor
        myComboBw = objComboBw
        myCheckTotal = objCheckTotal
        myCheckColor = objCheckColor
        myCheckBw = objCheckBw

        ' 値取得
        myLimitMaxTotal = GetMax(objTrackSetting.TotalPrint.Limit)
        myLimitMaxColor = GetMax(objTrackSetting.ColorPrint.Limit)
        myLimitMaxBw = GetMax(objTrackSetting.BwPrint.Limit)

        ' 選択Row複数エラー用ラベルテキストの初期値
        objLabelTotal.Text = "(1-" & myLimitMaxTotal.ToString & ")"
        ' With a maximum of 9999 each label reads "(1-9999)". The 1 matches the lower bound that
        ' VaridatorItem enforces.
        objLabelColor.Text = "(1-" & myLimitMaxColor.ToString & ")"
        objLabelbw.Text = "(1-" & myLimitMaxBw.ToString & ")"

        'コンボボックスの入力制限セット
        objComboTotal.MaxLength = objTrackSetting.TotalPrint.Limit.MaxLength
        ' Caps typed input at the definition's digit count, so the text cannot hold more digits
        ' than the derived maximum.
        objComboColor.MaxLength = objTrackSetting.ColorPrint.Limit.MaxLength
        objComboBw.MaxLength = objTrackSetting.BwPrint.Limit.MaxLength

    End Sub


    '-------------------------------------------------
    'GUID:E177BE18-BCAD-49b2-8BE2-0D13B7E8848A
    '機能制限設定(ユーザー認証)
    '-------------------------------------------------
    ''' <summary>
    ''' (ユーザー認証)各コントロールをセット
    ''' </summary>
    '''<param name="objComboTotal">Total数のコンボボックス</param>
    '''<param name="objCheckTotal">Total数の有効ON/OFFチェックボックス</param>
    '''<param name="objLabelTotal">Total数のラベル</param>
    '''<param name="objComboColor">カラー枚数のコンボボックス</param>
    '''<param name="objCheckColor">カラー枚数の有効ON/OFFチェックボックス</param>
    '''<param name="objLabelColor">カラー枚数のラベル</param>
    '''<param name="objComboBw">モノクロ枚数のコンボボックス</param>
    '''<param name="objCheckBw">モノクロ枚数の有効ON/OFFチェックボックス</param>
    '''<param name="objLabelbw">モノクロ枚数のラベル</param>
    '''<param name="objAuthUserSetting">付属情報を持つシートオブジェクト</param>
    ''' <remarks>
    ''' </remarks>
    Public Sub SetControls(ByVal objComboTotal As ComboBox, _
                           ByVal objCheckTotal As CheckBox, _
                           ByVal objLabelTotal As Label, _
                           ByVal objComboColor As ComboBox, _
                           ByVal objCheckColor As CheckBox, _
                           ByVal objLabelColor As Label, _
                           ByVal objComboBw As ComboBox, _
                           ByVal objCheckBw As CheckBox, _
                           ByVal objLabelbw As Label, _
                           ByVal objAuthUserSetting As CAuthUserSetting _
                           )

        ' Same steps as the track overload, but the limit definitions come from the user's
        ' authentication settings.
        myComboTotal = objComboTotal
        myComboColor = objComboColor
        myComboBw = objComboBw
        myCheckTotal = objCheckTotal
        myCheckColor = objCheckColor
        myCheckBw = objCheckBw

        ' 値取得
        myLimitMaxTotal = GetMax(objAuthUserSetting.TotalPrint.Limit)
        myLimitMaxColor = GetMax(objAuthUserSetting.ColorPrint.Limit)
        myLimitMaxBw = GetMax(objAuthUserSetting.BwPrint.Limit)

        ' 選択Row複数エラー用ラベルテキストの初期値
        objLabelTotal.Text = "(1-" & myLimitMaxTotal.ToString & ")"
        objLabelColor.Text = "(1-" & myLimitMaxColor.ToString & ")"
        objLabelbw.Text = "(1-" & myLimitMaxBw.ToString & ")"

        '入力制限セット
        objComboTotal.MaxLength = objAuthUserSetting.TotalPrint.Limit.MaxLength
        objComboColor.MaxLength = objAuthUserSetting.ColorPrint.Limit.MaxLength
        objComboBw.MaxLength = objAuthUserSetting.BwPrint.Limit.MaxLength

    End Sub

    ''' <summary>
    ''' 各項目の最大値を求める
    ''' </summary>
    ''' <param name="objDefineItem">最大値を求める定義情報。設定値から求める。</param>
    ''' <returns>あらかじめ定義されている数値。設定値から最大値を求める。数値に変換できない場合は0とする。</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function GetMax(ByVal objDefineItem As CDefineItem) As Integer

        ' Prefers an explicit numeric Max. Otherwise it builds the largest number with MaxLength
        ' digits: a MaxLength of 4 gives "9999" and so 9999. When neither is numeric the maximum
        ' is 0, so every checked entry then fails the range check.
        If IsNumeric(objDefineItem.Max) Then
            Return CType(objDefineItem.Max, Integer)
        ElseIf IsNumeric(objDefineItem.MaxLength) Then
            Return CType("".PadLeft(CType(objDefineItem.MaxLength, Integer), "9"c), Integer)
        End If

        Return 0

    End Function

    ''' <summary>
    ''' 入力した値のエラーチェック
    ''' </summary>
    ''' <returns>取得結果(エラーの場合ToolChip表示のメッセージID)</returns>
    ''' <remarks></remarks>
    Public Function Varidator() As String
        Dim strRtn As String = ""

        '========================================================
        'GUID : 26086D5B-CABD-472c-AE98-EE73093E84CB
        'JIG : 2/3 Change(機能制限対応）
        'Date : 2011/01/19
        '========================================================
        Dim allChecked As Integer
        ' All three checks are evaluated. A result of 0 means no column is checked, and that is
        ' reported before any value is examined.
        If (Not (IsChecked(myCheckTotal)) And _
            Not (IsChecked(myCheckColor)) And _
            Not (IsChecked(myCheckBw))) Then
            allChecked = 0
        Else
            allChecked = 1
        End If
        '========================================================
        'JIG : 2/3 Change(機能制限対応）
        'EndProc
        '========================================================

        '========================================================
        'GUID : 26086D5B-CABD-472c-AE98-EE73093E84CB
        'JIG : 3/3 Change(機能制限対応）
        'Date : 2011/01/19
        '  いずれか一つチェックされていない場合はエラー
        '========================================================
        If (allChecked = 0) Then
            ' The no-check error is reported against the Total position, the first column.
            myErrorPosition = ErrorPositionType.TotalChecked
            Return "Message_NoChecked"
        End If
        'EndProc


        '---------------------------------
        ' total
        '---------------------------------
        strRtn = VaridatorItem(myComboTotal, myCheckTotal, myLimitMaxTotal)

        ' Columns are checked in the fixed order Total, Color, B/W and the first failure is
        ' returned. A bad Color value is therefore not reported while Total also fails.
        If strRtn <> "" Then
            myErrorPosition = ErrorPositionType.TotalLimit
            Return strRtn
        End If

        '---------------------------------
        ' color
        '---------------------------------
        strRtn = VaridatorItem(myComboColor, myCheckColor, myLimitMaxColor)

        If strRtn <> "" Then
            myErrorPosition = ErrorPositionType.ColorLimit
            Return strRtn
        End If

        '---------------------------------
        ' bw
        '---------------------------------
        strRtn = VaridatorItem(myComboBw, myCheckBw, myLimitMaxBw)

        If strRtn <> "" Then
            myErrorPosition = ErrorPositionType.BwLimit
            Return strRtn
        End If

        ' Reaching here means every checked column passed, and strRtn is "".
        Return strRtn
    End Function

    ''' <summary>
    ''' Only Checked counts; Indeterminate is treated the same as Unchecked.
    ''' </summary>
    Private Function IsChecked(ByVal objCheckBox As CheckBox) As Boolean
        Select Case objCheckBox.CheckState
            Case CheckState.Checked
                Return True
        End Select
        Return False
    End Function

    Private Function VaridatorItem(ByVal objCombo As ComboBox, ByVal objCheck As CheckBox, ByVal intLimitMax As Integer) As String

        ' An unchecked column always passes, whatever its text holds.
        If IsChecked(objCheck) Then
            ' IsNumeric accepts signed and decimal text, so the minus and range checks below are
            ' still needed.
            If Not (IsNumeric(objCombo.Text)) Then
                Return "Message_NoNumeric"
            End If

            If InStr(objCombo.Text, "-") <> 0 Then
                Return "Message_CannotInputMinus"
            End If

            ' Comparing lengths first rejects over-long digit strings before CInt runs, so a value
            ' too large for Integer never reaches the conversion. For example, with a maximum of
            ' 9999, "12345" fails here.
            If Len(objCombo.Text) > Len(intLimitMax.ToString) Then
                Return "Message_Limit_Over"
            End If

            ' Final range check 1..max: "0" fails the lower bound, and "9999" passes under a 9999
            ' maximum.
            If CInt(objCombo.Text) > intLimitMax _
               Or CInt(objCombo.Text) < 1 Then
                Return "Message_Limit_Over"
            End If

        End If

        Return ""

    End Function


    '-------------------------------------------------
    'GUID:DA0E7918-01CC-4ec8-BE7D-F696FDBE2F2B
    '機能制限設定（トラック）
    '-------------------------------------------------
    ''' <summary>
    ''' (トラック)機能制限設定の更新
    ''' </summary>
    ''' <param name="objTrackInfo">カウンター初期化設定するドライバアプリ</param>
    ''' <remarks></remarks>
    Public Sub UpdateLimitSettingTrack(ByVal objTrackInfo As CTrackInfo)

        With objTrackInfo

            ' Non-entries are skipped before anything is computed, so their limits and EditFlag
            ' stay unchanged.
            If Not (.IsEntry()) Then
                Exit Sub
            End If

            Dim blnTotalSetting As Boolean = False
            Dim blnColorSetting As Boolean = False
            Dim blnBwSetting As Boolean = False

            With .TrackSetting

                ' Computed once, before any column is written. SetLimitSetting may switch Total
                ' on, and taking the snapshot first keeps Color and B/W allowed to switch on in
                ' the same pass. It is true only when off-to-on was requested and all three limits
                ' are off now, so a record with any limit on keeps its off limits off.
                Dim blnCanSettingOffToOnEtc As Boolean = (mySettingOffToOn _
                    And Not .TotalPrint.IsLimitOn _
                    And Not .ColorPrint.IsLimitOn _
                    And Not .BwPrint.IsLimitOn _
                    )

                ' IsLimitOn and Limit are properties passed ByRef. VB writes them back after the
                ' call, so SetLimitSetting updates the record directly and returns whether it
                ' wrote anything.
                If mySettingValueTotal > 0 Then
                    blnTotalSetting = SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, mySettingValueTotal, .TotalPrint.LimitValue, CInt(objTrackInfo.TrackCounter.TotalCounter(False)), myLimitMaxTotal, blnCanSettingOffToOnEtc)
                End If

                If mySettingValueColor > 0 Then
                    blnColorSetting = SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, mySettingValueColor, .ColorPrint.LimitValue, CInt(objTrackInfo.TrackCounter.ColorCounter(New DataObjectV40.Device.UserAuth.Parameter.CUserAndTrack)), myLimitMaxColor, blnCanSettingOffToOnEtc)
                End If

                If mySettingValueBw > 0 Then
                    blnBwSetting = SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, mySettingValueBw, .BwPrint.LimitValue, CInt(objTrackInfo.TrackCounter.BwCounter(New DataObjectV40.Device.UserAuth.Parameter.CUserAndTrack)), myLimitMaxBw, blnCanSettingOffToOnEtc)
                End If

            End With

            ' Only a Modified flag is reset; other flags stay. Nothing changes when no limit was
            ' written.
            If (blnTotalSetting Or blnColorSetting Or blnBwSetting) Then
                If (.EditFlag = Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                    .EditFlag = Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                End If

            End If

        End With

    End Sub


    '-------------------------------------------------
    'GUID:E177BE18-BCAD-49b2-8BE2-0D13B7E8848A
    '機能制限設定(ユーザー認証)
    '-------------------------------------------------
    ''' <summary>
    ''' (ユーザー認証)機能制限のユーザー認証情報を更新
    ''' </summary>
    ''' <param name="objUserInfo">付属情報を持つユーザー情報オブジェクト</param>
    ''' <remarks></remarks>
    Public Sub UpdateLimitSettingUser(ByVal objUserInfo As CUserInfo)

        With objUserInfo

            If Not (.IsEntry()) Then
                Exit Sub
            End If

            Dim blnTotalSetting As Boolean = False
            Dim blnColorSetting As Boolean = False
            Dim blnBwSetting As Boolean = False

            '========================================================
            'JIG : （オフであれば許可オフでもOn）
            'Date : 2011/02/17
            'Add Start
            '========================================================
            With .AuthUserSetting

                ' Same snapshot rule as the track version: it is taken before any column changes.
                Dim blnCanSettingOffToOnEtc As Boolean = (mySettingOffToOn _
                    And Not .TotalPrint.IsLimitOn _
                    And Not .ColorPrint.IsLimitOn _
                    And Not .BwPrint.IsLimitOn _
                    )

                If mySettingValueTotal > 0 Then

                    ' Here the base counter comes from the user's AuthCounter rather than from the
                    ' track counter.
                    blnTotalSetting = SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, mySettingValueTotal, .TotalPrint.LimitValue, CInt(objUserInfo.AuthCounter.TotalCounter), myLimitMaxTotal, blnCanSettingOffToOnEtc)

                End If

                If mySettingValueColor > 0 Then

                    blnColorSetting = SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, mySettingValueColor, .ColorPrint.LimitValue, CInt(objUserInfo.AuthCounter.ColorCounter), myLimitMaxColor, blnCanSettingOffToOnEtc)

                End If

                If mySettingValueBw > 0 Then

                    blnBwSetting = SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, mySettingValueBw, .BwPrint.LimitValue, CInt(objUserInfo.AuthCounter.BwCounter), myLimitMaxBw, blnCanSettingOffToOnEtc)

                End If

            End With

            ' 設定値を変更した場合にはEditFlagをNonとする
            'リスト上で変更されている場合は編集状態にする
            If (blnTotalSetting Or blnColorSetting Or blnBwSetting) Then
                If (.EditFlag = Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                    .EditFlag = Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' 機能制限設定のユーザー情報更新
    ''' </summary>
    ''' <param name="blnLimitOn">[OUT] ON/OFF設定</param>
    ''' <param name="strLimit">[OUT] 制限値格納用文字列</param>
    ''' <param name="intSettingValue">[IN] 設定値</param>
    ''' <param name="intOriginalLimitValue">[IN] 登録前のリミット値</param>
    ''' <param name="intOriginalCounterValue">[IN] 登録前のカウンター値</param>
    ''' <param name="intMaxLimitValue">[IN] リミット最大値</param>
    ''' <param name="blnSettingOffToOn">[IN] オフからオンへの設定許可</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetLimitSetting(ByRef blnLimitOn As Boolean, _
                                     ByRef strLimit As String, _
                                     ByVal intSettingValue As Integer, _
                                     ByVal intOriginalLimitValue As Integer, _
                                     ByVal intOriginalCounterValue As Integer, _
                                     ByVal intMaxLimitValue As Integer, _
                                     ByVal blnSettingOffToOn As Boolean _
                                     ) As Boolean

        Dim blnRtn As Boolean = False
        Dim intLimit As Integer = 0

        blnRtn = False
        ' Example with AddCounterValue: a counter of 120 and a setting of 50 give 170. With
        ' AddOriginalLimitValue and a current limit of 300, the same setting gives 350.
        Select Case myCalculationMethod
            Case CalculationMethodType.AddCounterValue
                intLimit = intOriginalCounterValue + intSettingValue
            Case CalculationMethodType.AddOriginalLimitValue
                intLimit = intOriginalLimitValue + intSettingValue
        End Select

        ' Clamps the result into 1..max. With a maximum of 9999 a sum of 10040 becomes 9999, and a
        ' sum below 1 becomes 1.
        If Not (intLimit > intMaxLimitValue) Then
            If Not (intLimit < 1) Then

            Else
                intLimit = 1
            End If
        Else
            intLimit = intMaxLimitValue
        End If

        ' A limit that is already on is simply overwritten. One that is off is switched on only
        ' with permission; otherwise nothing is written, and False tells the caller the record was
        ' not changed.
        If blnLimitOn Then
            strLimit = intLimit.ToString
            blnRtn = True
        ElseIf (blnSettingOffToOn) Then
            blnLimitOn = True
            strLimit = intLimit.ToString
            blnRtn = True
        End If

        Return blnRtn

    End Function


    '-------------------------------------------------
    'GUID:DA0E7918-01CC-4ec8-BE7D-F696FDBE2F2B
    '機能制限設定（トラック）
    '-------------------------------------------------
    ''' <summary>
    ''' (トラック)機能制限のカウンタ初期化設定を更新
    ''' </summary>
    ''' <param name="objTrackInfo">カウンター初期化設定するドライバアプリ</param>
    ''' <remarks></remarks>
    Public Sub UpdateCounterClearSettingTrack(ByVal objTrackInfo As CTrackInfo)
        With objTrackInfo

            ' Non-entries and records marked Deleted are skipped, so deleted records never get a
            ' counter reset.
            If Not (.IsEntry()) Then
                Exit Sub
            End If

            If (.EditFlag = Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                Exit Sub
            End If

            ' Only the flag is set here; this method changes no counter value.
            .IsExecuteCounterClear = True

            ' Modified becomes Registered, as in the limit updates, and other flags are kept.
            If (.EditFlag = Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                .EditFlag = Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
            End If

        End With

    End Sub

    '-------------------------------------------------
    'GUID:E177BE18-BCAD-49b2-8BE2-0D13B7E8848A
    '機能制限設定(ユーザー認証)
    '-------------------------------------------------
    ''' <summary>
    ''' (ユーザー認証)機能制限のカウンタ初期化設定を更新
    ''' </summary>
    ''' <param name="objUserInfo">付属情報を持つユーザー情報オブジェクト</param>
    ''' <remarks>
    ''' </remarks>
    Public Sub UpdateCounterClearSettingUser(ByVal objUserInfo As CUserInfo)

        ' Same steps as the track version: non-entries and Deleted-flagged records are skipped, and
        ' Modified becomes Registered.
        With objUserInfo

            If Not (.IsEntry()) Then
                Exit Sub
            End If

            If (.EditFlag = Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                Exit Sub
            End If

            ' Sets the same reset flag on the user record; the counters themselves are not changed
            ' here.
            .IsExecuteCounterClear = True

            If (.EditFlag = Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                .EditFlag = Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
            End If

        End With

    End Sub

#End Region

End Class
End Namespace
