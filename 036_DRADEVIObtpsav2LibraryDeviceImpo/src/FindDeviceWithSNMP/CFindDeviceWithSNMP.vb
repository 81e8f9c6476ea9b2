' Runs an SNMP device search behind a modal progress dialog and keeps the devices it finds. Each
' constructor loads the sysObjectID masks and target IP ranges, one from files and one from
' two-dimensional arrays. Execute then shows an FCommonProgress dialog whose start delegate is
' startFindDevice. While the search runs on the myThread worker, NextStep and the private
' Event-suffixed methods push messages, percentages and counts to the dialog through IProgress.
' EndStep stores the list found under HASHKEY_DEVICE_LIST and, through Invoke on the UI thread,
' sets the dialog's result to OK, so Execute returns True.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Progress
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.FoundDevice
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Search
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.ObjectIdMask
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.ObjectIdMask.Data
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.SearchIPRange
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.SearchIPRange.Data
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.SNMP.Community
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP

Namespace FindDeviceWithSNMP

    Partial Public Class CFindDeviceWithSNMP

        ''' <summary>
        ''' Search worker thread; Execute aborts it and waits for it if the dialog closes without OK
        ''' while it is still running.
        ''' </summary>
        Private myThread As Threading.Thread
        Private myParent As System.Windows.Forms.Form
        Private myProgress As FCommonProgress
        ''' <summary>
        ''' Stays Nothing until EndStep receives a result containing the device list key.
        ''' </summary>
        Private myDeviceCollection As SendDeviceCollection
        Private myFindDeviceSequence As CFindDevice
        Private myObjectIdMaskCollection As CObjectIdMaskCollection
        Private mySearchIPInfo As CSearchIPInfo
        Private myUntyMode As EUnitySelect
        Private myJapan As Boolean

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New(ByVal _ParentForm As System.Windows.Forms.Form, ByVal _SysObjectID_Path As String, ByVal _TargetIP_Path As String, ByVal _UntyMode As EUnitySelect, ByVal _Japan As Boolean)
            ' This overload reads the mask and IP-range settings from the two paths through
            ' LoadFile; the array overload below fills the same fields through ArrayToData.
            myParent = _ParentForm
            myUntyMode = _UntyMode
            myJapan = _Japan

            ' sysObjectIDマスク設定の初期化
            myObjectIdMaskCollection = CObjectIDMask.LoadFile(_SysObjectID_Path)

            ' 指定IPレンジの初期化
            mySearchIPInfo = CSearchIPRange.LoadFile(_TargetIP_Path)
        End Sub

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New(ByVal _ParentForm As System.Windows.Forms.Form, ByVal _SysObjectID As String(,), ByVal _TargetIP As String(,), ByVal _UntyMode As EUnitySelect, ByVal _Japan As Boolean)

            myParent = _ParentForm
            myUntyMode = _UntyMode
            myJapan = _Japan

            ' sysObjectIDマスク設定の初期化
            myObjectIdMaskCollection = CObjectIDMask.ArrayToData(_SysObjectID)

            ' 指定IPレンジの初期化
            mySearchIPInfo = CSearchIPRange.ArrayToData(_TargetIP)
        End Sub

        ''' <summary>
        ''' 機器取込情報のプロパティ
        ''' </summary>
        Public ReadOnly Property FoundDeviceList() As SendDeviceCollection
            Get
                Return myDeviceCollection
            End Get
        End Property

        ''' <summary>
        ''' 機器取り込み実行メソッド
        ''' </summary>
        Public Function Execute() As Boolean

            ' A fresh dialog is made on each call, so nothing shown by an earlier Execute carries
            ' over.
            myProgress = New FCommonProgress

            ' FindDeviceの開始関数を設定
            myProgress.SetStartDelegate(AddressOf startFindDevice)

            ' With a parent, the dialog is modal over that form; without one it is shown with no
            ' owner.
            If myParent Is Nothing Then
                ' スレッド開始
                If myProgress.ShowDialog = DialogResult.OK Then
                    ' In the code here, only DelegProgressDialogOk sets OK, and EndStep is what
                    ' triggers it, so True means the search reached its end.
                    Return True
                End If
            Else
                ' スレッド開始
                If myProgress.ShowDialog(myParent) = DialogResult.OK Then
                    Return True
                End If
            End If

            ' すでに開始していて終了していない場合、処理を中断
            If myThread.IsAlive Then
                ' スレッドの中断
                myThread.Abort()

                ' 中断を実感させる為に、DoEventsでメッセージを処理する
                Application.DoEvents()

                ' 中断通知が到達する間、中断を待ちます
                myThread.Join()
            End If

            ' Reached when the dialog closes any other way; by then any running worker has been
            ' aborted and joined, and FoundDeviceList may still be Nothing.
            Return False

        End Function

        ''' <summary>
        ''' デバイス検索ステップを次に進めるためのメソッド
        ''' </summary>
        Public Sub NextStep(ByVal sMessage As String)

            ' デバイスの検索にProgressバーが必要で、Progressバーが表示されていないと動かない場合、表示が完了するまで待機
            While (myProgress.Visible = False)
                ' Runs on the calling search thread and blocks it, checking every 500 ms, until
                ' the dialog is visible, so step messages only go to a dialog already shown.
                Threading.Thread.Sleep(500)
            End While


            Dim pr As IProgress
            ' Every progress update in this class goes through myProgress's IProgress interface.
            pr = myProgress

            ' メッセージの設定
            pr.SetMessage(sMessage)

            ' 次のシークエンスへ進む通知の送信
            pr.NextStep()

        End Sub

        ''' <summary>
        ''' デバイス検索ステップが終了した時に呼ばれるメソッド
        ''' </summary>
        ''' <param name="result">検索結果</param>
        Public Sub EndStep(ByVal result As Hashtable)

            ' 検索が正常終了時(デバイスを正常に見つけたときも含む)は、見つかったデバイスの一覧をメンバに保存
            If result.ContainsKey("HASHKEY_DEVICE_LIST") Then

                ' デバイス一覧をメンバに格納
                myDeviceCollection = CType(result.Item("HASHKEY_DEVICE_LIST"), SendDeviceCollection)

            End If

            ' プログレスバーのOKを押下
            myProgress.Invoke(New ProgressDelegater(AddressOf DelegProgressDialogOk))
        End Sub


        ' コントロールを操作するためにUIスレッドからの呼び出し要求が必要なため
        ' デリゲートを定義
        Delegate Sub ProgressDelegater()

        ''' <summary>
        ''' TCPパースセント設定イベント
        ''' </summary>
        Private Sub SetProgressByPercentEvent(ByVal nPercent As Integer)

            Dim pr As IProgress

            ' Forwards the worker's percentage to the dialog as it is, with no range check here.
            pr = myProgress
            ' 進捗率の設定
            pr.SetProgressByPercent(nPercent)

        End Sub

        ''' <summary>
        ''' 次端末へ処理を進める事の宣言
        ''' </summary>
        Private Sub NextDeviceEvent()

            ' 多端末イベントの設定
            Dim pr As IProgress
            pr = myProgress
            pr.NextDevice()

        End Sub

        ''' <summary>
        ''' 次シークエンスへ進む旨の宣言
        ''' </summary>
        Private Sub NextSequenceEvent(ByVal sMessage As String)

            Dim pr As IProgress
            pr = myProgress
            ' An empty message skips SetMessage, so the text already shown stays while the
            ' sequence advances.
            If sMessage <> "" Then
                ' メッセ－ジの設定
                pr.SetMessage(sMessage)
            End If

            ' 次のシークエンスへ
            pr.NextSequence()

        End Sub

        ''' <summary>
        ''' プログレスバーの初期化
        ''' </summary>
        Private Sub InitProgressEvent(ByVal nDeviceCount As Integer, ByVal nSequenceCount As Integer)

            Dim pr As IProgress

            pr = myProgress
            ' Hands both counts to InitProgress unchanged.
            pr.InitProgress(nDeviceCount, nSequenceCount)

        End Sub

        ''' <summary>
        ''' SequenceとDeviceの合計を設定
        ''' </summary>
        Private Sub SetSequenceLoopCountEvent(ByVal nCount As Integer)

            Dim pr As IProgress

            pr = myProgress
            ' Passes the combined loop count on to the dialog unchanged.
            pr.SetSequenceLoopCount(nCount)

        End Sub

        ''' <summary>
        ''' プログレスバーのOK
        ''' </summary>
        Private Sub DelegProgressDialogOk()

            ' Runs on the UI thread through EndStep's Invoke; setting DialogResult on the modal
            ' dialog closes it and makes ShowDialog in Execute return OK.
            myProgress.DialogResult = System.Windows.Forms.DialogResult.OK

        End Sub

    End Class

End Namespace
