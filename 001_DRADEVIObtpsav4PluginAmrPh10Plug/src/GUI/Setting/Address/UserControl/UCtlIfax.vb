' Edits the Internet fax settings of an address entry: a destination address text box and check
' boxes for compression, paper width and resolution capabilities. InitControl sets up the address
' box as a required field and gives every check box the shared tooltip. ObjectToGUI copies a
' CIfaxMode and CCapability into the controls and then enables the three capability groups.
' GUIToObject writes the controls back into the same two objects and marks the capability as Ifax.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent

Namespace GUI.Setting.Address.UserControl
Partial Public Class UCtlIfax
    Inherits System.Windows.Forms.UserControl
#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

#End Region

#Region "Property"

    ''' <summary>
    ''' Backing store for DeviceInformation; no method in this class reads it, so it is held only
    ''' for callers.
    ''' </summary>
    Private myDeviceInfo As CDevice
    Public Property DeviceInformation() As CDevice
        Get
            Return myDeviceInfo
        End Get
        Set(ByVal value As CDevice)
            myDeviceInfo = value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' オブジェクトからGUIに値をセット
    ''' </summary>
    ''' <param name="objIfaxMode">Ifax情報格納オブジェクト</param>
    ''' <remarks></remarks>
    Public Sub ObjectToGUI(ByVal objIfaxMode As CIfaxMode, ByVal objCapability As CCapability)
        ' Only the destination (ToInfo) is taken from the mode object; nothing else in it is
        ' shown.
        With objIfaxMode
            txtAddress.Text = .ToInfo
        End With

        With objCapability
            Dim tmpCompression As CCompression = .Compression
            chkCompressionMMR.Checked = tmpCompression.IsMmr
            chkCompressionMR.Checked = tmpCompression.IsMr
            chkCompressionMH.Checked = tmpCompression.IsMh
            ' The Mono box maps to JPEG gray and the Color box to JPEG color, matching the pairing
            ' used in GUIToObject.
            chkCompressionMono.Checked = tmpCompression.IsJpegGray
            chkCompressionColor.Checked = tmpCompression.IsJpegColor

            Dim tmpPaper As CPaperCapability = .PaperCapability
            ' Paper boxes map by width index: A3 to Width3, B4 to Width2, A4 to Width1, so a load
            ' followed by a save keeps the same flags.
            chkPaperA3.Checked = tmpPaper.IsFaxOriginalWidth3
            chkPaperB4.Checked = tmpPaper.IsFaxOriginalWidth2
            chkPaperA4.Checked = tmpPaper.IsFaxOriginalWidth1

            Dim tmpResol As CResolutionCapability = .ResolutionCapability
            chkResolution_600_600.Checked = tmpResol.IsResol600_600
            chkResolution_400_400.Checked = tmpResol.IsResol400_400
            chkResolution_200_200.Checked = tmpResol.IsResol200_200
            chkResolution_200_100.Checked = tmpResol.IsResol200_100

            ' Groups are enabled no matter which flags are set; with every flag False all boxes
            ' load unchecked but stay editable.
            controlEnabled(True)
        End With

    End Sub

    ''' <summary>
    ''' GUIからオブジェクトに値をセット
    ''' </summary>
    ''' <param name="objIfaxMode">Ifax情報格納オブジェクト</param>
    ''' <remarks></remarks>
    Public Sub GUIToObject(ByRef objIfaxMode As CIfaxMode, ByRef objCapability As CCapability)
        ' Values are written into the passed objects in place; neither reference is replaced.
        With objIfaxMode
            .ToInfo = txtAddress.Text
        End With

        With objCapability
            ' Set to True on every save, even when all boxes are cleared; ObjectToGUI does not
            ' read this flag.
            .IsIfaxCapability = True
            ' Nested With blocks write through the capability's Compression, PaperCapability and
            ' ResolutionCapability members using the same box-to-flag pairing as ObjectToGUI.
            With .Compression
                .IsMmr = chkCompressionMMR.Checked
                .IsMr = chkCompressionMR.Checked
                .IsMh = chkCompressionMH.Checked
                .IsJpegGray = chkCompressionMono.Checked
                .IsJpegColor = chkCompressionColor.Checked
            End With
            With .PaperCapability
                .IsFaxOriginalWidth3 = chkPaperA3.Checked
                .IsFaxOriginalWidth2 = chkPaperB4.Checked
                .IsFaxOriginalWidth1 = chkPaperA4.Checked
            End With
            With .ResolutionCapability
                .IsResol600_600 = chkResolution_600_600.Checked
                .IsResol400_400 = chkResolution_400_400.Checked
                .IsResol200_200 = chkResolution_200_200.Checked
                .IsResol200_100 = chkResolution_200_100.Checked
            End With
        End With
    End Sub

    ''' <summary>
    ''' コントロールの初期化
    ''' </summary>
    ''' <param name="objDefine">Ifax機能の設定情報</param>
    ''' <param name="objLabelNecessary"></param>
    ''' <param name="objToolTip"></param>
    ''' <remarks></remarks>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CIfaxMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)
        ' Registers the address box as a Necessary input, tying in its own label, the shared
        ' required-field label and the tooltip, with limits taken from the ToInfo definition.
        txtAddress.InitControl(objDefine.ToInfo, PsaInputText.ControlType.Necessary, lblIfaxAddress_Acs, objLabelNecessary, objToolTip)

        ' Each check box is set up with the same tooltip, grouped as in the designer: compression,
        ' paper, then resolution.
        UserComponent.CCheckBox.InitControl(chkCompressionMMR, objToolTip)
        UserComponent.CCheckBox.InitControl(chkCompressionMR, objToolTip)
        UserComponent.CCheckBox.InitControl(chkCompressionMH, objToolTip)
        UserComponent.CCheckBox.InitControl(chkCompressionMono, objToolTip)
        UserComponent.CCheckBox.InitControl(chkCompressionColor, objToolTip)

        UserComponent.CCheckBox.InitControl(chkPaperA3, objToolTip)
        UserComponent.CCheckBox.InitControl(chkPaperB4, objToolTip)
        UserComponent.CCheckBox.InitControl(chkPaperA4, objToolTip)

        UserComponent.CCheckBox.InitControl(chkResolution_600_600, objToolTip)
        UserComponent.CCheckBox.InitControl(chkResolution_400_400, objToolTip)
        UserComponent.CCheckBox.InitControl(chkResolution_200_200, objToolTip)
        UserComponent.CCheckBox.InitControl(chkResolution_200_100, objToolTip)
    End Sub
#End Region

    ''' <summary>Turns the capability groups (compression, paper, resolution) on or off.</summary>
    Private Sub controlEnabled(ByVal blnEnabled As Boolean)
        ' All three groups switch together; within this class it is only called with True, from
        ' ObjectToGUI.
        Me.grpCompression.Enabled = blnEnabled
        Me.grpPaper.Enabled = blnEnabled
        Me.grpResolution.Enabled = blnEnabled
    End Sub

End Class
End Namespace
