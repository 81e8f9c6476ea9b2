' Edits the Internet-fax part of an address entry: a destination address, an enable checkbox, and
' combo boxes for compression, original width and resolution. InitControl fills the combo boxes,
' and the paper-size list depends on the device given to the constructor. ObjectToGUI and
' GUIToObject select and read those boxes by value strings such as "MMR", "B4" or "400_400".
' ObjectToGUI copies a CIfaxMode and CCapability into the controls, and GUIToObject writes them
' back. The CheckedChanged handler enables the three combo boxes only while the checkbox is
' checked.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility

Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter

Namespace GUI.Setting.Address.UserControl
Public Class UCtlIfaxProgram

#Region " Private Member "

    ''' <summary>
    ''' Set once by the constructor and read only in InitControl, to build the device-specific
    ''' paper-size list.
    ''' </summary>
    Dim myDeviceInfo As CDevice

#End Region

#Region " Constructor "

    Public Sub New(ByVal _DeviceInfo As CDevice)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        Call myInit(_DeviceInfo)
    End Sub

#End Region

#Region " Private Function "

    ''' <summary>
    ''' ユーザーコントロール初期化
    ''' </summary>
    ''' <param name="_DeviceInfo">CDevice</param>
    ''' <remarks></remarks>
    Private Sub myInit(ByVal _DeviceInfo As CDevice)

        Me.myDeviceInfo = _DeviceInfo

    End Sub

#End Region

#Region " Public Function "

    ''' <summary>
    ''' Each capability group picks the highest flag that is set, so when IsMr and IsMh are both
    ''' true the box shows "MR". A group with no flag set falls back to MH, A4 or 200_200, the same
    ''' values GUIToObject writes while the feature is off.
    ''' </summary>
    Public Sub ObjectToGUI(ByVal objIfaxMode As CIfaxMode, ByVal objCapability As CCapability)

        ' The enabled state is reset here and settled again at the end. Assigning Checked raises
        ' CheckedChanged only when the value really changes, so the handler alone could leave a
        ' stale state from an earlier load.
        Me.cmbComp.Enabled = True
        Me.cmbSize.Enabled = True
        Me.cmbReso.Enabled = True

        With objIfaxMode
            Me.txtAddress.Text = .ToInfo
        End With

        With objCapability
            Me.chkIfaxSetting.Checked = .IsIfaxCapability

            With .Compression
                If .IsMmr Then
                    Me.cmbComp.SelectedValue = "MMR"
                ElseIf .IsMr Then
                    Me.cmbComp.SelectedValue = "MR"
                ElseIf .IsMh Then
                    Me.cmbComp.SelectedValue = "MH"
                Else
                    Me.cmbComp.SelectedValue = "MH"
                End If
            End With

            With .PaperCapability
                If .IsFaxOriginalWidth3 Then
                    Me.cmbSize.SelectedValue = "A3"
                ElseIf .IsFaxOriginalWidth2 Then
                    Me.cmbSize.SelectedValue = "B4"
                ElseIf .IsFaxOriginalWidth1 Then
                    Me.cmbSize.SelectedValue = "A4"
                Else
                    Me.cmbSize.SelectedValue = "A4"
                End If
            End With

            With .ResolutionCapability
                If .IsResol600_600 Then
                    Me.cmbReso.SelectedValue = "600_600"
                ElseIf .IsResol400_400 Then
                    Me.cmbReso.SelectedValue = "400_400"
                ElseIf .IsResol200_200 Then
                    Me.cmbReso.SelectedValue = "200_200"
                ElseIf .IsResol200_100 Then
                    Me.cmbReso.SelectedValue = "200_100"
                Else
                    Me.cmbReso.SelectedValue = "200_200"
                End If
            End With

        End With

        ' Runs after all the values are selected, so a disabled box still shows the loaded
        ' setting.
        If chkIfaxSetting.Checked = False Then
            Me.cmbComp.Enabled = False
            Me.cmbSize.Enabled = False
            Me.cmbReso.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' GUI値⇒オブジェクト反映
    ''' </summary>
    ''' <param name="objIfaxMode">CIfaxMode</param>
    ''' <param name="objCapability">CCapability</param>
    ''' <remarks></remarks>
    Public Sub GUIToObject(ByRef objIfaxMode As CIfaxMode, ByRef objCapability As CCapability)

        ' The address text is copied whether or not the checkbox is ticked.
        With objIfaxMode
            .ToInfo = Me.txtAddress.Text
        End With

        With objCapability
            .IsIfaxCapability = chkIfaxSetting.Checked

            'あて先の圧縮形式(MMR,MR,MH)	
            'CompressionType	
            'Y	Boolean
            With .Compression
                ' All flags are cleared first so at most one stays set. If the box's SelectedValue
                ' matches no case, for example when nothing is selected, every flag stays False.
                .IsMmr = False
                .IsMr = False
                .IsMh = False

                If chkIfaxSetting.Checked = True Then
                    Select Case CStr(Me.cmbComp.SelectedValue)
                        Case "MMR"
                            .IsMmr = True
                        Case "MR"
                            .IsMr = True
                        Case "MH"
                            .IsMh = True
                    End Select
                Else
                    ' While the feature is off, MH is stored no matter what the combo box shows.
                    .IsMh = True
                End If
            End With

            'あて先の原稿サイズ幅	
            'FaxOriginalWidth	
            'Y	Boolean	
            'A4	
            'A3	
            'B4
            With .PaperCapability
                .IsFaxOriginalWidth3 = False
                .IsFaxOriginalWidth2 = False
                .IsFaxOriginalWidth1 = False

                If chkIfaxSetting.Checked = True Then
                    Select Case CStr(Me.cmbSize.SelectedValue)
                        Case "A3"
                            .IsFaxOriginalWidth3 = True
                        Case "B4"
                            .IsFaxOriginalWidth2 = True
                        Case "A4"
                            .IsFaxOriginalWidth1 = True

                    End Select
                Else
                    ' While the feature is off, the A4 width flag is stored as the default.
                    .IsFaxOriginalWidth1 = True
                End If
            End With

            'あて先の解像度	
            'ResolutionIfax	
            'Y	Boolean	
            '200x100	
            '200x200	
            '400x400	
            '600x600
            With .ResolutionCapability
                .IsResol600_600 = False
                .IsResol400_400 = False
                ' IsResol300_300 is cleared here but no case sets it, so after a save it is always
                ' False. ObjectToGUI never reads it either.
                .IsResol300_300 = False
                .IsResol200_200 = False
                .IsResol200_100 = False

                If chkIfaxSetting.Checked = True Then
                    Select Case CStr(Me.cmbReso.SelectedValue)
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
                    ' While the feature is off, 200_200 is stored, matching the fallback in
                    ' ObjectToGUI.
                    .IsResol200_200 = True
                End If
            End With
        End With

    End Sub

    ''' <summary>
    ''' FAX定義情報でコントロール初期化
    ''' </summary>
    ''' <param name="objDefine">CIfaxMode</param>
    ''' <param name="objLabelNecessary">Label</param>
    ''' <param name="objToolTip">ToolTip</param>
    ''' <remarks></remarks>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CIfaxMode, _
                           ByRef objLabelNecessary As Label, _
                           ByRef objToolTip As ToolTip)

        ' Binds the address box to the ToInfo definition as a string input, with its accessibility
        ' label, the shared required-field label and the tooltip. The combo boxes get no
        ' definition object.
        Me.txtAddress.InitControl(objDefine.ToInfo, UserComponent.PsaInputText.ControlType.ctString, Me.lblIfaxAddress_Acs, objLabelNecessary, objToolTip)
        Call UserComponent.CCheckBox.InitControl(chkIfaxSetting, objToolTip)
        Call UserComponent.CComboBox.InitControl(Nothing, Me.cmbComp, Me.lblComp_Acs, objToolTip)
        Call UserComponent.CComboBox.InitControl(Nothing, Me.cmbSize, Me.lblSize_Acs, objToolTip)
        Call UserComponent.CComboBox.InitControl(Nothing, Me.cmbReso, Me.lblReso_Acs, objToolTip)
        Call CFormUtility.SetComboBoxItem(Me.cmbComp, CProgramKey.GetCompressionItemList)
        ' The paper-size items depend on myDeviceInfo, so this needs the device passed to the
        ' constructor. A size the list lacks cannot be selected by ObjectToGUI.
        Call CFormUtility.SetComboBoxItem(Me.cmbSize, CProgramKey.GetPaperSizeItemList(myDeviceInfo))
        Call CFormUtility.SetComboBoxItem(Me.cmbReso, CProgramKey.GetResolutionItemList)

    End Sub

#End Region

#Region " Private Event "
    ''' <summary>
    ''' Mirrors the checkbox onto the three combo boxes. GUIToObject ignores their values while the
    ''' box is unchecked.
    ''' </summary>
    Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfaxSetting.CheckedChanged
        If chkIfaxSetting.Checked = True Then
            Me.cmbComp.Enabled = True
            Me.cmbSize.Enabled = True
            Me.cmbReso.Enabled = True
        Else
            Me.cmbComp.Enabled = False
            Me.cmbSize.Enabled = False
            Me.cmbReso.Enabled = False
        End If

    End Sub

#End Region

End Class
End Namespace
