' Runs the LDAP import as a wizard of modal forms kept as a stack in myLDAPImportData.Forms, and
' fills the caller's Result at the end. Execute copies the caller's Request into the shared import
' data and pushes the first form through nextFormControl. It then repeatedly calls
' showdialogFormControl, which shows the top form: Yes pushes the next form, No pops two forms and
' pushes again, and Cancel sets CANCEL. The import item (ABBR, TRACK or USER) and the Name of the
' top form decide which form comes next. Pressing Yes on FLDAPImportSelectRecord sets the status
' to OK, which ends the loop; the Finally block disposes every form left on the stack.
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Data
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.GUI
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.GUI.AbbrUser
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.GUI.Common
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.GUI.Track
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Utility

''' <summary>
''' The caller sets Request, calls Execute once, then reads Result. Every form is built with the
''' same myLDAPImportData, so all the forms and this class read and write one shared request,
''' setting and result object.
''' </summary>
Public Class CLDAPImportController

#Region "メンバー変数"

    ''' <summary>
    ''' リクエスト
    ''' </summary>
    ''' <remarks></remarks>
    Private myRequest As New Data.CRequest()

    ''' <summary>
    ''' リザルト
    ''' </summary>
    ''' <remarks></remarks>
    Private myResult As New Data.CResult()

    ''' <summary>
    ''' LDAPインポートデータ
    ''' </summary>
    ''' <remarks></remarks>
    Private myLDAPImportData As New Data.CLDAPImportData()

#End Region

#Region "プロパティー"

    ''' <summary>
    ''' リクエスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Request() As CRequest
        Get
            ' Execute never works on this object itself; it works on myRequest.Copy().
            Return myRequest
        End Get
        Set(ByVal value As CRequest)
            myRequest = value
        End Set
    End Property

    ''' <summary>
    ''' 結果
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Result() As CResult
        Get
            ' After Execute, this holds a copy of the working result, or NONE with no DataObject
            ' if an exception occurred.
            Return myResult
        End Get
        Set(ByVal value As CResult)
            myResult = value
        End Set
    End Property

#End Region

#Region "並列処理"

    ''' <summary>
    ''' 実行処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Execute()

        ' Any exception in the sequence is caught below and turns into status NONE, so callers see
        ' no exception.
        Try

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            With myLDAPImportData

                '【リクエスト】単純コピー
                .Request = myRequest.Copy()

                '【メッセージボックスタイトル】設定
                MessageUtl.Title = .Request.CommonSetting.MessageBoxTitle

                'シーケンスを実行
                Call nextFormControl()

                ' Status stays NONE while the user moves between steps. Only Cancel (CANCEL) or
                ' Yes on the last form (OK) ends the loop. A step whose Name matches no case
                ' pushes nothing, so the same form is shown again.
                Do

                    Call showdialogFormControl()
                Loop While .Result.Status = Fixed.EStatus.NONE

                '【リザルト】単純コピー
                myResult = .Result.Copy()

                '【リザルト】【ステータス】OK
                If .Result.Status = Fixed.EStatus.OK Then

                    ' The start-row or selected-row choice is reported only for a successful run
                    ' in LIST_SELECT mode; in other limit modes LimitListSelect is left as it was
                    ' copied.
                    If .Request.ImportLimitSetting.Limit = Fixed.ELimit.LIST_SELECT Then

                        ' ImportStartRow True gives START_ROW and False gives SELECT_ROW.
                        If .SettingData.ImportStartRow Then

                            '【リザルト】【リストセレクト：START_ROW】
                            myResult.LimitListSelect = Fixed.ELimitListSelect.START_ROW
                        Else
                            '【リザルト】【リストセレクト：SELECT_ROW】
                            myResult.LimitListSelect = Fixed.ELimitListSelect.SELECT_ROW
                        End If
                    End If
                Else
                    '【リザルト】【データオブジェクト】null
                    myResult.DataObject = Nothing
                End If
            End With
        Catch ex As Exception
            '【リザルト】【ステータス】NONE
            myResult.Status = Fixed.EStatus.NONE
            '【リザルト】【データオブジェクト】null
            myResult.DataObject = Nothing
        Finally
            ' This runs on success, cancel and exception alike. Forms popped by a No answer were
            ' already disposed and removed, so each form that is still open is disposed exactly
            ' once here.
            For Each objPage As Object In myLDAPImportData.Forms
                DirectCast(objPage, Form).Dispose()
            Next
        End Try
    End Sub

#End Region

#Region "プライベートメソッド"

    ''' <summary>
    ''' 表示フォーム制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub showdialogFormControl()

        '【フォーム】【カウント：-1】
        Dim objForm As Form = DirectCast(myLDAPImportData.Forms((myLDAPImportData.Forms.Count - 1)), Form)
        ' The last entry of Forms is the current step. A saved AppSetting.Point of (0,0) means no
        ' saved position, so the form keeps its own StartPosition.
        With myLDAPImportData

            '【アプリケーション設定】【ポイント】
            If Not (.AppSetting.Point.X = 0 And .AppSetting.Point.Y = 0) Then

                '【フォーム】【表示位置】手動
                objForm.StartPosition = FormStartPosition.Manual
                '【フォーム】【ポイント】設定
                objForm.Location = .AppSetting.Point
            End If

            'フォームを表示
            Select Case objForm.ShowDialog()

                ' Setting the working result to CANCEL ends the loop in Execute. The later copy of
                ' .Result then overwrites myResult anyway.
                Case DialogResult.Cancel

                    '【リザルト】【ステータス】CANCEL
                    .Result.Status = Fixed.EStatus.CANCEL
                    '【リザルト】【ステータス】CANCEL
                    myResult.Status = Fixed.EStatus.CANCEL

                ' The form that was shown stays on the stack and the next step is pushed above it.
                Case DialogResult.Yes

                    Call nextFormControl()

                ' Going back pops both the current form and the one below it, then calls
                ' nextFormControl, so the earlier step is shown again as a newly built form.
                ' Example for ABBR: the stack is [FImportLimitSetting, FSearchAbbrUser]; No
                ' empties it, and the Count = 0 branch pushes a new FImportLimitSetting.
                Case DialogResult.No

                    '【フォーム】【カウント：-1】を削除
                    objForm.Dispose()
                    ' The slot is cleared before RemoveAt, so the disposed form is not left in the
                    ' list that the Finally block walks through.
                    .Forms((.Forms.Count - 1)) = Nothing
                    .Forms.RemoveAt((.Forms.Count - 1))
                    '【フォーム】【カウント：-1】を削除
                    DirectCast(.Forms((.Forms.Count - 1)), Form).Dispose()
                    .Forms((.Forms.Count - 1)) = Nothing
                    .Forms.RemoveAt((.Forms.Count - 1))

                    ' The new top of the stack, or an empty stack, decides which form is pushed.
                    Call nextFormControl()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' 次の画面制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub nextFormControl()

        ' The wait cursor covers the construction of the next form.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Any ImportItem other than the three listed pushes nothing.
        Select Case myLDAPImportData.Request.ImportItem

            Case Fixed.EImportItem.ABBR

                'フォームの制御（略名を選択）
                Call nextFormControlAbbr()

            Case Fixed.EImportItem.TRACK

                'フォームの制御（トラックを選択）
                Call nextFormControlTrack()

            Case Fixed.EImportItem.USER

                'フォームの制御（ユーザーを選択）
                Call nextFormControlUser()
        End Select
    End Sub

    ''' <summary>
    ''' フォーム制御（略名を選択）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub nextFormControlAbbr()

        ' ABBR sequence: FImportLimitSetting, then FSearchAbbrUser, then FLDAPImportSelectRecord,
        ' then OK. The first form is always the limit setting.
        With myLDAPImportData.Forms

            '【フォーム】【カウント：0】
            If .Count = 0 Then

                '【フォーム】【カウント：+1】FImportLimitSetting（インポート制限設定）を追加
                .Add(New FImportLimitSetting(myLDAPImportData))
            Else
                ' The choice uses the top form's Name string, so each form's Name must match these
                ' literals.
                Select Case DirectCast(.Item(.Count - 1), Form).Name

                    Case "FImportLimitSetting"

                        '【フォーム】【カウント：+1】FSearchAbbrUser（略名ユーザー検索)を追加
                        .Add(New FSearchAbbrUser(myLDAPImportData))

                    Case "FSearchAbbrUser"

                        '【フォーム】【カウント：+1】FLDAPImportSelectRecord（レコード・列選択）を追加
                        .Add(New FLDAPImportSelectRecord(myLDAPImportData))

                    ' Yes on the last form pushes nothing and sets OK instead, which ends the loop
                    ' in Execute.
                    Case "FLDAPImportSelectRecord"

                        '【コントロールデータ】【リザルト】【ステータス】OK
                        myLDAPImportData.Result.Status = Fixed.EStatus.OK
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' フォーム制御（トラックを選択）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub nextFormControlTrack()

        ' TRACK sequence: FImportLimitSetting appears only for LIST_SELECT, then FSearchTrack,
        ' then FLDAPImportSelectRecord, then OK.
        With myLDAPImportData.Forms

            '【フォーム】【カウント：0】
            If .Count = 0 Then

                ' For LIMIT_YES and LIMIT_NO the limit form is skipped and the track search opens
                ' directly.
                If myLDAPImportData.Request.ImportLimitSetting.Limit = Fixed.ELimit.LIST_SELECT Then

                    '【インポート制限タイプ：LIST_SELECT】
                    '【フォーム】【カウント：+1】FImportLimitSetting（インポート制限設定）を追加
                    .Add(New FImportLimitSetting(myLDAPImportData))
                Else
                    '【インポート制限タイプ：LIST_SELECT以外】
                    '【インポートトラック設定】デフォルト設定
                    myLDAPImportData.SettingData.SearchTrack.setDefault()
                    '【フォーム】【カウント：+1】FSearchTrack（トラック検索）を追加
                    .Add(New FSearchTrack(myLDAPImportData))

                End If
            Else
                ' SearchTrack is reset to its defaults each time a FSearchTrack is built,
                ' including when it is rebuilt after a No.
                Select Case DirectCast(.Item(.Count - 1), Form).Name

                    Case "FImportLimitSetting"

                        '【インポートトラック設定】デフォルト設定
                        myLDAPImportData.SettingData.SearchTrack.setDefault()
                        '【フォーム】【カウント：+1】FSearchTrack（トラック検索）を追加
                        .Add(New FSearchTrack(myLDAPImportData))

                    Case "FSearchTrack"

                        '【フォーム】【カウント：+1】FLDAPImportSelectRecord（レコード・列選択）を追加
                        .Add(New FLDAPImportSelectRecord(myLDAPImportData))

                    Case "FLDAPImportSelectRecord"

                        '【コントロールデータ】【リザルト】【ステータス】OK
                        myLDAPImportData.Result.Status = Fixed.EStatus.OK
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' フォーム制御（ユーザーを選択）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub nextFormControlUser()

        ' USER sequence: FImportLimitSetting is shown first only for LIMIT_NO. Then comes
        ' FUserPasswordTrackSetting (depending on its condition), then FSearchAbbrUser, then
        ' FLDAPImportSelectRecord, then OK.
        With myLDAPImportData.Forms

            '【フォーム】【カウント：0】
            If .Count = 0 Then

                ' Here the limit form is skipped for LIST_SELECT and LIMIT_YES, the reverse of the
                ' TRACK rule.
                If myLDAPImportData.Request.ImportLimitSetting.Limit <> Fixed.ELimit.LIMIT_NO Then

                    '【インポート制限タイプ：LIST_SELECT または LIMIT_YES】

                    If Not myLDAPImportData.Request.UserRequestItems.AuthTypeServer Or _
                        myLDAPImportData.Request.UserRequestItems.TrackOnWith Then

                        ' In VB, Not binds tighter than Or, so the test is (Not AuthTypeServer) Or
                        ' TrackOnWith. Example: AuthTypeServer True and TrackOnWith False gives
                        ' False, so FSearchAbbrUser is pushed instead.
                        myLDAPImportData.SettingData.UserPasswordTrackSetting.setDefault()
                        '認証タイプがサーバー認証以外 または トラックがONの時、ユーザ・パスワード・トラック設定画面を表示
                        '【フォーム】【カウント：+1】FUserPasswordTrackSetting（ユーザー・パスワードの設定）を追加
                        .Add(New FUserPasswordTrackSetting(myLDAPImportData))
                    Else '上記条件以外は略名検索を表示
                        '【フォーム】【カウント：+1】FSearchAbbrUser（略名ユーザー検索）を追加
                        .Add(New FSearchAbbrUser(myLDAPImportData))
                    End If
                Else

                    '【インポート制限タイプ：LIMIT_NO】
                    '【フォーム】【カウント：+1】FImportLimitSetting（インポート制限設定）を追加
                    .Add(New FImportLimitSetting(myLDAPImportData))
                End If
            Else

                Select Case DirectCast(.Item(.Count - 1), Form).Name

                    Case "FImportLimitSetting"

                        ' This uses the same condition as the Count = 0 branch, so the step after
                        ' the limit form matches the path taken when the limit form is skipped.
                        If Not myLDAPImportData.Request.UserRequestItems.AuthTypeServer Or _
                            myLDAPImportData.Request.UserRequestItems.TrackOnWith Then

                            myLDAPImportData.SettingData.UserPasswordTrackSetting.setDefault()
                            '認証タイプがサーバー認証以外 または トラックがONの時、ユーザ・パスワード・トラック設定画面を表示
                            '【フォーム】【カウント：+1】FUserPasswordTrackSetting（ユーザー・パスワードの設定）を追加
                            .Add(New FUserPasswordTrackSetting(myLDAPImportData))
                        Else '上記条件以外は略名検索を表示
                            '【フォーム】【カウント：+1】FSearchAbbrUser（略名ユーザー検索）を追加
                            .Add(New FSearchAbbrUser(myLDAPImportData))
                        End If

                    Case "FUserPasswordTrackSetting"

                        '【フォーム】【カウント：+1】FSearchAbbrUser（略名ユーザー検索）を追加
                        .Add(New FSearchAbbrUser(myLDAPImportData))

                    Case "FSearchAbbrUser"

                        '【フォーム】【カウント：+1】FLDAPImportSelectRecord（レコード・列選択）を追加
                        .Add(New FLDAPImportSelectRecord(myLDAPImportData))

                    ' Yes on the last form ends the wizard with OK.
                    Case "FLDAPImportSelectRecord"

                        '【コントロールデータ】【リザルト】【ステータス】OK
                        myLDAPImportData.Result.Status = Fixed.EStatus.OK
                End Select
            End If
        End With
    End Sub

#End Region

End Class
