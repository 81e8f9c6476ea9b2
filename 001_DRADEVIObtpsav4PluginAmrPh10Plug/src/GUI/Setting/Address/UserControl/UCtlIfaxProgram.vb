' Edits one address's Internet fax settings in a Windows Forms control: the destination text, a
' checkbox that turns Internet fax capability on or off, and combo boxes for compression, paper
' width and resolution. The constructor stores the device object, which InitControl later uses to
' build the paper size list. InitControl should therefore run after construction and before
' ObjectToGUI, because ObjectToGUI selects combo entries by string key and those keys must already
' be loaded. ObjectToGUI turns capability flags into one selection per combo, and GUIToObject
' turns the selections back into flags. The CheckedChanged handler keeps the three combos enabled
' only while the checkbox is checked.
#Region "Imports"
Imports System
Imports System.Windows.Forms
Imports AMS = DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent
#End Region

Imports AMDD = DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Address.Parameter
Imports DO41 = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace GUI.Setting.Address.UserControl

    Partial Public Class UCtlIfaxProgram
        Inherits System.Windows.Forms.UserControl

        '----------------------------------------------------------------------
        ' メンバー定義
        '----------------------------------------------------------------------
        Private myDeviceInfo As DO41.CDevice

        '----------------------------------------------------------------------
        ' コンストラクタ
        '----------------------------------------------------------------------
        Public Sub New(ByVal _DeviceInfo As DO41.CDevice)

            '-----------------------------------------------------
            ' 画面設計時の必須記述
            '-----------------------------------------------------
            ' デザイナーでフォームを設計する場合、この呼び出しが必要です。
            InitializeComponent()

            '-----------------------------------------------------
            ' 変数初期化
            '-----------------------------------------------------
            Call Me.myInit(_DeviceInfo)

        End Sub

        '----------------------------------------------------------------------
        ' 変数初期化
        '----------------------------------------------------------------------
        Private Sub myInit(ByVal _DeviceInfo As DO41.CDevice)

            ' The device object is kept only so InitControl can pass it to GetPaperSizeItemList;
            ' nothing else in this control reads it.
            Me.myDeviceInfo = _DeviceInfo

        End Sub

        '----------------------------------------------------------------------
        ' 機能　：　アドレス(インターネットファクス)の画面表示処理
        '   引数　：　objIfaxMode       IN    アドレス(インターネットファクス)オブジェクト
        '   　　　：　objCapability     IN    アドレス(インターネットファクス機能)オブジェクト
        '   戻り値：　無し
        '----------------------------------------------------------------------
        Public Sub ObjectToGUI _
        ( _
            ByVal objIfaxMode As DO41.Device.Address.Parameter.CIfaxMode, _
            ByVal objCapability As DO41.Device.Address.Parameter.CCapability _
        )

            ' All combos are enabled before the checkbox is set. Assigning Checked below raises
            ' CheckedChanged only if the value actually changes. The block after the capability
            ' mapping disables the combos when the checkbox ends up unchecked, whether or not the
            ' event fired.
            Me.cmbComp.Enabled = True
            Me.cmbSize.Enabled = True
            Me.cmbReso.Enabled = True

            With objIfaxMode
                ' The destination address is copied as-is; length and format rules are left to the
                ' text box set up in InitControl.
                Me.txtAddress.Text = .ToInfo
            End With

            With objCapability
                Me.chkIfaxSetting.Checked = .IsIfaxCapability

                With .Compression
                    ' Flags are tested from the highest compression down, so the first true flag
                    ' wins. For example, IsMr and IsMh both true selects "MR". When no flag is
                    ' set, the fallback is "MH", the same value as the lowest branch.
                    If (.IsMmr) Then
                        Me.cmbComp.SelectedValue = "MMR"
                    ElseIf (.IsMr) Then
                        Me.cmbComp.SelectedValue = "MR"
                    ElseIf (.IsMh) Then
                        Me.cmbComp.SelectedValue = "MH"
                    Else
                        Me.cmbComp.SelectedValue = "MH"
                    End If
                End With

                With .PaperCapability
                    ' Widths map 3 to "A3", 2 to "B4" and 1 to "A4", tested widest first. A
                    ' capability with both width 2 and width 1 shows "B4", and one with no width
                    ' flag shows "A4".
                    If (.IsFaxOriginalWidth3) Then
                        Me.cmbSize.SelectedValue = "A3"
                    ElseIf (.IsFaxOriginalWidth2) Then
                        Me.cmbSize.SelectedValue = "B4"
                    ElseIf (.IsFaxOriginalWidth1) Then
                        Me.cmbSize.SelectedValue = "A4"
                    Else
                        Me.cmbSize.SelectedValue = "A4"
                    End If
                End With

                With .ResolutionCapability
                    ' IsResol300_300 is never tested here. A capability whose only resolution flag
                    ' is 300x300 falls through to the "200_200" default.
                    If (.IsResol600_600) Then
                        Me.cmbReso.SelectedValue = "600_600"
                    ElseIf (.IsResol400_400) Then
                        Me.cmbReso.SelectedValue = "400_400"
                    ElseIf (.IsResol200_200) Then
                        Me.cmbReso.SelectedValue = "200_200"
                    ElseIf (.IsResol200_100) Then
                        Me.cmbReso.SelectedValue = "200_100"
                    Else
                        Me.cmbReso.SelectedValue = "200_200"
                    End If
                End With

            End With

            ' The combos stay visible with their mapped values but become read-only when Internet
            ' fax is off. This matches what chkIfaxSetting_CheckedChanged does when the user
            ' unchecks the box.
            If (Me.chkIfaxSetting.Checked = False) Then
                Me.cmbComp.Enabled = False
                Me.cmbSize.Enabled = False
                Me.cmbReso.Enabled = False
            End If

        End Sub

        '----------------------------------------------------------------------
        ' 機能　：　アドレス(インターネットファクス)データオブジェクト更新処理
        '   引数　：　objIfaxMode       IN/OUT  アドレス(インターネットファクス)オブジェクト
        '   　　　：　objCapability     IN/OUT  アドレス(インターネットファクス機能)オブジェクト
        '   戻り値：　無し
        '----------------------------------------------------------------------
        Public Sub GUIToObject _
        ( _
            ByRef objIfaxMode As DO41.Device.Address.Parameter.CIfaxMode, _
            ByRef objCapability As DO41.Device.Address.Parameter.CCapability _
        )

            ' Both arguments are changed through their properties. Neither reference is replaced,
            ' so the caller's objects carry the new values.
            With objIfaxMode
                .ToInfo = Me.txtAddress.Text
            End With

            With objCapability
                .IsIfaxCapability = Me.chkIfaxSetting.Checked

                With .Compression
                    ' Every flag in the group is cleared first, so flags left over from the old
                    ' state cannot survive next to the new choice. If SelectedValue is Nothing or
                    ' matches no Case, CType yields Nothing or that unmatched key, no branch runs,
                    ' and all three flags stay False.
                    .IsMmr = False
                    .IsMr = False
                    .IsMh = False

                    If (Me.chkIfaxSetting.Checked) Then
                        Select Case CType(Me.cmbComp.SelectedValue, String)
                            Case "MMR"
                                .IsMmr = True
                            Case "MR"
                                .IsMr = True
                            Case "MH"
                                .IsMh = True
                        End Select
                    Else
                        ' With the checkbox off, the combo contents are ignored and the defaults
                        ' are written instead. These are MH, width 1 and 200x200, the same values
                        ' ObjectToGUI falls back to when no flag is set.
                        .IsMh = True
                    End If
                End With

                With .PaperCapability
                    ' Paper width follows the same pattern: clear all three, then set at most one
                    ' from the "A3", "B4" or "A4" key.
                    .IsFaxOriginalWidth3 = False
                    .IsFaxOriginalWidth2 = False
                    .IsFaxOriginalWidth1 = False

                    If (Me.chkIfaxSetting.Checked) Then
                        Select Case CType(Me.cmbSize.SelectedValue, String)
                            Case "A3"
                                .IsFaxOriginalWidth3 = True
                            Case "B4"
                                .IsFaxOriginalWidth2 = True
                            Case "A4"
                                .IsFaxOriginalWidth1 = True
                        End Select
                    Else
                        .IsFaxOriginalWidth1 = True
                    End If
                End With

                With .ResolutionCapability
                    .IsResol600_600 = False
                    .IsResol400_400 = False
                    ' The 300x300 flag is always cleared here, and no combo key sets it again. A
                    ' round trip through this control therefore drops 300x300 and keeps only the
                    ' selected resolution.
                    .IsResol300_300 = False
                    .IsResol200_200 = False
                    .IsResol200_100 = False

                    If (Me.chkIfaxSetting.Checked) Then
                        Select Case CType(Me.cmbReso.SelectedValue, String)
                            Case "600_600"
                                .IsResol600_600 = True
                            Case "400_400"
                                .IsResol400_400 = True
                            Case "200_200"
                                .IsResol200_200 = True
                            Case "200_100"
                                .IsResol200_100 = True
                        End Select
                    Else
                        .IsResol200_200 = True
                    End If
                End With

            End With

        End Sub

        '----------------------------------------------------------------------
        ' 機能　：　コントロール初期化処理
        '   引数　：　objDefine         IN     定数定義
        '   　　　：　objLabelNecessary IN/OUT ラベル[必須]
        '   　　　：　objToolTip        IN     ツールチップ
        '   戻り値：　無し
        '----------------------------------------------------------------------
        Public Sub InitControl _
        ( _
            ByVal objDefine As AMDD.Abbr.CIfaxMode, _
            ByRef objLabelNecessary As Label, _
            ByRef objToolTip As ToolTip _
        )

            '---------------------------------------------------------------------------------------------
            ' Text Box設定
            '---------------------------------------------------------------------------------------------
            Me.txtAddress.InitControl _
            ( _
                objDefine.ToInfo, _
                AMS.PsaInputText.ControlType.Address, _
                Me.lblIfaxAddress_Acs, _
                objLabelNecessary, _
                objToolTip _
            )

            '---------------------------------------------------------------------------------------------
            ' コントロール
            '---------------------------------------------------------------------------------------------
            Call AMS.CCheckBox.InitControl _
            ( _
                Me.chkIfaxSetting, _
                objToolTip _
            )

            ' Each combo box is initialised with its own label and the shared tooltip; Nothing is
            ' passed as the first argument for all three. The item lists are loaded afterwards.
            ' Their keys must match the literal strings used in ObjectToGUI and GUIToObject, or
            ' selections will not map. Only the paper size list depends on myDeviceInfo, so it can
            ' differ between devices, while the compression and resolution lists take no
            ' arguments.
            Call AMS.CComboBox.InitControl _
            ( _
                Nothing, _
                Me.cmbComp, _
                Me.lblComp_Acs, _
                objToolTip _
            )

            Call AMS.CComboBox.InitControl _
            ( _
                Nothing, _
                Me.cmbSize, _
                Me.lblSize_Acs, _
                objToolTip _
            )

            Call AMS.CComboBox.InitControl _
            ( _
                Nothing, _
                Me.cmbReso, _
                Me.lblReso_Acs, _
                objToolTip _
            )


            '----------------------------------------------------
            ' CompBox
            '----------------------------------------------------
            Call DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library.CFormUtility.SetComboBoxItem _
            ( _
                Me.cmbComp, _
                Utility.CProgramKey.GetCompressionItemList _
            )

            '----------------------------------------------------
            ' SizeBox
            '----------------------------------------------------
            Call DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library.CFormUtility.SetComboBoxItem _
            ( _
                Me.cmbSize, _
                Utility.CProgramKey.GetPaperSizeItemList(Me.myDeviceInfo) _
            )

            '----------------------------------------------------
            ' reso
            '----------------------------------------------------
            Call DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library.CFormUtility.SetComboBoxItem _
            ( _
                Me.cmbReso, _
                Utility.CProgramKey.GetResolutionItemList _
            )

        End Sub

        '----------------------------------------------------------------------
        ' 機能　：　「インターネットファクス設定する」のチェックボックス押下イベント(Checking)
        '   引数　：　sender            IN  呼び出し元コントロールの情報
        '   　　　：　e                 IN  イベント
        '   戻り値：　無し
        '----------------------------------------------------------------------
        Private Sub chkIfaxSetting_CheckedChanged _
        ( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
        ) Handles chkIfaxSetting.CheckedChanged

            ' Runs on user clicks and also when ObjectToGUI assigns a different Checked value.
            ' Enablement therefore always follows the checkbox, and the combo selections are kept
            ' while the combos are disabled.
            If (Me.chkIfaxSetting.Checked) Then
                Me.cmbComp.Enabled = True
                Me.cmbSize.Enabled = True
                Me.cmbReso.Enabled = True
            Else
                Me.cmbComp.Enabled = False
                Me.cmbSize.Enabled = False
                Me.cmbReso.Enabled = False
            End If

        End Sub

    End Class
End Namespace
