' Runs the device import as a chain of modal dialogs and hands the outcome back to the caller.
' Execute copies Request into a CDeviceImportData that is shared with every form it builds. It
' then pushes the first form for the import item and keeps showing the newest form in that list
' until the shared Result leaves NONE. showdialogFormControl turns each dialog answer into cancel,
' forward or back, and nextFormControl picks the next form from the current form's name or marks
' the import OK. Execute then copies the shared Result into Result and, on OK, fills in the file
' class, the row-selection kind and the sorted collections from LoadAbbrData and LoadTrackData.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.GUI

''' <summary>
''' 機器インポートライブラリコントローラークラス
''' </summary>
''' <remarks></remarks>
Public Class CDeviceImportController

#Region " Fields "
    ' 要求内容
    Private myRequest As New CRequest

    ' 応答内容
    Private myResult As New CResult

    ''' <summary>
    ''' 機器インポート情報(機器インポートライブラリ内で使用する)
    ''' </summary>
    ''' <remarks></remarks>
    Private myDeviceImportData As New CDeviceImportData

    '## 2009.01.05 ADD Start ##
#Region "インポート結果UPDATE対応"

    ''' <summary>
    ''' インポートしたデータ(前回データは含まない)[存在しない場合はNOTHING]
    ''' </summary>
    ''' <remarks></remarks>
    Private myDeviceAbbrData As New DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection

    ''' <summary>
    ''' インポートしたデータ(前回データは含まない)[存在しない場合はNOTHING]
    ''' </summary>
    ''' <remarks></remarks>
    Private myDeviceTrackData As New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

#End Region
    '## 2009.01.05 ADD End ##

    '## 2009.01.05 追加 機器データソート機能を呼出し元に返却する Start ##
    ' 対象機器の機器データと既存アドレス帳(ソート処理後)
    Private myLoadAbbrData As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection

    ' 対象機器の機器データ(ソート処理後)
    Private myLoadTrackData As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
    '## 2009.01.05 追加 機器データソート機能を呼出し元に返却する End ##

    ' 機器名
    Public Const OLD_DEVICE_PI3502F As String = "PI3502"
    Public Const OLD_DEVICE_DI850 As String = "DI850"
    Public Const OLD_DEVICE_CN3101E As String = "CN3101E"
    Public Const OLD_DEVICE_CN3102Pro As String = "CN3102Pro"
    ''' <summary>
    ''' The value leaves out the F that ends the constant's name, the same as OLD_DEVICE_PI3502F
    ''' above.
    ''' </summary>
    Public Const OLD_DEVICE_DI3510F As String = "DI3510"
    Public Const OLD_DEVICE_TSS2 As String = "TSS2"
    Public Const OLD_DEVICE_ARMADA As String = "ARMADA"
    Public Const OLD_DEVICE_8050 As String = "8050"
    Public Const OLD_DEVICE_TERRA As String = "TERRA"
    Public Const OLD_DEVICE_A4MFCS As String = "A4MFCS"
    Public Const OLD_DEVICE_NDL3S4S As String = "NDL3S4S"

#End Region

#Region " Property "

    ''' <summary>
    ''' 要求内容
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Request() As CRequest
        Get
            ' Execute takes a copy of this object when it starts, and the shared import data works
            ' on that copy.
            Return myRequest
        End Get
        Set(ByVal Value As CRequest)
            myRequest = Value
        End Set
    End Property

    ''' <summary>
    ''' 応答内容
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Result() As CResult
        Get
            ' Execute normally replaces this object with a copy of the shared result, so read it
            ' again after the call instead of keeping an earlier reference.
            Return myResult
        End Get
        Set(ByVal Value As CResult)
            myResult = Value
        End Set
    End Property

    '## 2009.01.05 ADD Start ##
#Region "インポート結果UPDATE対応"

    ''' <summary>
    ''' インポートしたデータ(前回データは含まない)[存在しない場合はNOTHING]
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property DeviceAbbrData() As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
        Get
            ' This starts as an empty collection, not Nothing. Execute neither reads nor writes
            ' it, so it holds only what is stored through this property.
            Return myDeviceAbbrData
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection)
            myDeviceAbbrData = Value
        End Set
    End Property


    ''' <summary>
    ''' インポートしたデータ(前回データは含まない)[存在しない場合はNOTHING]
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property DeviceTrackData() As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
        Get
            Return myDeviceTrackData
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection)
            myDeviceTrackData = Value
        End Set
    End Property

#End Region
    '## 2009.01.05 ADD End ##

    '## 2009.01.05 追加 機器データソート機能を呼出し元に返却する Start ##
    ''' <summary>
    ''' 対象機器の機器データ(ソート処理後)
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property LoadAbbrData() As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
        Get
            ' This starts as Nothing. Execute copies it into the result's address collection only
            ' when it has been set; otherwise the address data in the result stays as the shared
            ' result left it.
            Return myLoadAbbrData
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection)
            myLoadAbbrData = Value
        End Set
    End Property


    ''' <summary>
    ''' 対象機器の機器データ(ソート処理後)
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property LoadTrackData() As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
        Get
            ' Like LoadAbbrData, this starts as Nothing and reaches the result's track collection
            ' only when it is set.
            Return myLoadTrackData
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection)
            myLoadTrackData = Value
        End Set
    End Property
    '## 2009.01.05 追加 機器データソート機能を呼出し元に返却する End ##

#End Region

#Region " Method "

    ''' <summary>
    ''' 実行
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub [Execute]()
        ' Any exception during the run is caught here and reported as Status NONE with no file
        ' class and no data. The loop only ends on a status other than NONE, so NONE after Execute
        ' means the run failed, not that it was cancelled.
        Try
            ' ウェイトカーソル
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            With myDeviceImportData
                ' 要求内容のコピー
                .Request = myRequest.Copy

                ' フォームの初期化を行う
                Select Case Me.Request.ImportItem
                    ' The first form depends on the import item: TRACK starts at the IP entry form
                    ' and ABBR starts at device selection. showdialogFormControl repeats the same
                    ' choice when going back empties the list.
                    Case Constant.Fixed.EImportItem.TRACK
                        .Forms.Add(New frmSetIP(Me))
                    Case Constant.Fixed.EImportItem.ABBR
                        .Forms.Add(New frmSelectDevice(Me))
                End Select

                ' Each pass shows the newest form. Forward pushes another form and back pops
                ' forms. Only a cancel or a finished record form sets a status other than NONE,
                ' and that ends the loop.
                Do
                    showdialogFormControl()
                Loop Until .Result.Status <> Constant.Fixed.EStatus.NONE

                ' The copy brings over the status and the AbbrAutoChange that nextFormControl
                ' moved into the shared result. It replaces whatever this controller's Result
                ' object held during the dialogs.
                myResult = .Result.Copy

                If .Result.Status = Constant.Fixed.EStatus.OK Then
                    ' 機器データ
                    myResult.FileClass = .SettingData.FileData.FileClass

                    ' 記録タイプ
                    If .Request.ImportLimitSetting.Limit = Constant.Fixed.ELimit.LIST_SELECT Then
                        ' The row-selection kind is reported only for LIST_SELECT. For example,
                        ' ImportStartRow True gives START_ROW and False gives SELECT_ROW; for
                        ' other limits the value copied from the shared result stays.
                        If .SettingData.ImportStartRow = True Then
                            myResult.LimitListSelect = Constant.Fixed.ELimitListSelect.START_ROW
                        Else
                            myResult.LimitListSelect = Constant.Fixed.ELimitListSelect.SELECT_ROW
                        End If
                    End If

                    ' データ本体(ソート処理後)
                    With myResult.DataObject.DeviceData
                        ' The sorted collections replace the ones copied from the shared result
                        ' only when they have been set, and each one is passed through its Copy
                        ' method first.
                        If Not myLoadAbbrData Is Nothing Then
                            .Address.AbbrCollection = myLoadAbbrData.Copy
                        End If


                        If Not myLoadTrackData Is Nothing Then
                            .Authentication.TrackCollection = myLoadTrackData.Copy
                        End If
                    End With

                Else
                    ' A cancel leaves no data: FileClass is NONE and DataObject is Nothing, so
                    ' check Status before reading DataObject.
                    myResult.FileClass = Constant.Fixed.EFileClass.NONE
                    myResult.DataObject = Nothing
                End If

            End With
        Catch ex As Exception
            myResult.Status = Constant.Fixed.EStatus.NONE
            myResult.FileClass = Constant.Fixed.EFileClass.NONE
            myResult.DataObject = Nothing
        End Try
    End Sub

    Private Sub showdialogFormControl()
        ' The list works as a stack of the dialogs walked so far, and the newest entry is the one
        ' shown.
        Dim form As Windows.Forms.Form = myDeviceImportData.Forms.Item(myDeviceImportData.Forms.Count - 1)

        With myDeviceImportData
            'フォームの表示位置の調整
            If Not (.AppSetting.Point.X = 0 And .AppSetting.Point.Y = 0) Then
                form.StartPosition = Windows.Forms.FormStartPosition.Manual
                form.Location = .AppSetting.Point
            End If
            Select Case form.ShowDialog
                Case Windows.Forms.DialogResult.Cancel
                    ' The shared status ends the loop in Execute. The controller's own status is
                    ' later overwritten by the copy in Execute unless an exception occurs first.
                    .Result.Status = Constant.Fixed.EStatus.CANCEL
                    myResult.Status = Constant.Fixed.EStatus.CANCEL
                ' Yes means forward: nextFormControl pushes the next form, or marks the import OK
                ' when the current form is a record form.
                Case Windows.Forms.DialogResult.Yes
                    ' 次の処理へ
                    nextFormControl()
                ' No means back. With only the start form open this cancels the import. Otherwise
                ' the current form and the one before it are removed, and nextFormControl pushes a
                ' new instance of the previous step. For example, [frmSelectDevice,
                ' frmImportFileSelecter, frmSelectABURecord] becomes [frmSelectDevice] and then
                ' gets a new frmImportFileSelecter.
                Case Windows.Forms.DialogResult.No
                    '戻る処理
                    If .Forms.Count = 1 Then
                        '機器選択だった場合インポート終了へ
                        .Result.Status = Constant.Fixed.EStatus.CANCEL
                        myResult.Status = Constant.Fixed.EStatus.CANCEL
                        Exit Sub
                    Else
                        '最後の2要素を削除する。(要素1の中に要素2が入っているため)
                        CType(.Forms.Item(.Forms.Count - 1), Windows.Forms.Form).Dispose() : .Forms.RemoveAt(.Forms.Count - 1) '最後の要素を削除
                        CType(.Forms.Item(.Forms.Count - 1), Windows.Forms.Form).Dispose() : .Forms.RemoveAt(.Forms.Count - 1) '最後の要素を削除
                        ' Popping two forms from a two-form list, for example [frmSetIP,
                        ' frmSelectTrackRecord], empties it. The start form is then rebuilt from
                        ' the import item, and Execute's loop shows it on its next pass.
                        If .Forms.Count = 0 Then
                            '全てのフォームが閉じられた場合最初のフォームへ
                            Select Case Me.Request.ImportItem
                                Case Constant.Fixed.EImportItem.TRACK
                                    .Forms.Add(New frmSetIP(Me))
                                Case Constant.Fixed.EImportItem.ABBR
                                    .Forms.Add(New frmSelectDevice(Me))
                            End Select
                            Exit Sub
                        End If
                        '次のフォームへ
                        nextFormControl()
                    End If
            End Select
        End With
    End Sub

    Private Sub nextFormControl()
        ' ウェイトカーソル
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        With myDeviceImportData
            '全てのフォーム終了後次のタスク
            Select Case .Forms.Item(.Forms.Count - 1).Name
                Case "frmSelectDevice"
                    ' Both start forms go to the file selector only under LIST_SELECT. With
                    ' LIMIT_YES or LIMIT_NO they skip straight to the record form for their item.
                    Select Case .Request.ImportLimitSetting.Limit
                        Case Constant.Fixed.ELimit.LIST_SELECT
                            .Forms.Add(New frmImportFileSelecter(Me, myDeviceImportData))
                        Case Else
                            .Forms.Add(New frmSelectABURecord(Me, myDeviceImportData))
                    End Select
                Case "frmSetIP"
                    Select Case .Request.ImportLimitSetting.Limit
                        Case Constant.Fixed.ELimit.LIST_SELECT
                            .Forms.Add(New frmImportFileSelecter(Me, myDeviceImportData))
                        Case Else
                            .Forms.Add(New frmSelectTrackRecord(Me, myDeviceImportData))
                    End Select
                Case "frmImportFileSelecter"
                    ' After the file selector, the record form is chosen by the import item: TRACK
                    ' gets the track record form and ABBR gets the address record form.
                    Select Case Me.Request.ImportItem
                        Case Constant.Fixed.EImportItem.TRACK
                            .Forms.Add(New frmSelectTrackRecord(Me, myDeviceImportData))
                        Case Constant.Fixed.EImportItem.ABBR
                            .Forms.Add(New frmSelectABURecord(Me, myDeviceImportData))
                        Case Constant.Fixed.EImportItem.USER
                    End Select
                ' A record form that answers Yes ends the chain: setting OK on the shared result
                ' stops the loop in Execute.
                Case "frmSelectTrackRecord"
                    .Result.Status = Constant.Fixed.EStatus.OK
                    myResult.Status = Constant.Fixed.EStatus.OK
                Case "frmSelectABURecord"
                    .Result.Status = Constant.Fixed.EStatus.OK
                    myResult.Status = Constant.Fixed.EStatus.OK
                    ' Execute replaces the controller's Result with a copy of the shared one. The
                    ' AbbrAutoChange held on the controller's Result is therefore moved into the
                    ' shared result here so that it survives that copy.
                    .Result.AbbrAutoChange = myResult.AbbrAutoChange.Copy
            End Select
        End With

    End Sub
#End Region

End Class
