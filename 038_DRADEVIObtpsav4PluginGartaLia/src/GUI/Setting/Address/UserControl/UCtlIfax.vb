' An Ifax address editor that copies a destination string and three groups of capability flags
' (compression, paper width, resolution) between a CIfaxMode and a CCapability object and the
' form's text box and check boxes. The preprocessor branch picks which data-object namespace
' MfpData aliases, so one source serves several plugin builds, and the DeviceInformation type
' follows that choice. Call InitControl first to set up the input rules and tooltips, then
' ObjectToGUI to fill the controls, and finally GUIToObject to write the edited values back.
#If IOPPH20PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#ElseIf GSMIOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#ElseIf IOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
#ElseIf MITALIOPLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
#End If

Namespace GUI.Setting.Address.UserControl

    Public Class UCtlIfax

        ''' <summary>
        ''' Backing field for DeviceInformation; its type is whichever CDevice the build's MfpData
        ''' alias selects, and ObjectToGUI and GUIToObject do not read it.
        ''' </summary>
        Private myDeviceInfo As MfpData.CDevice


        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     Ifaxの利用選択 CheckedChangeイベント </summary>
        ''' <param name="sender">       呼び出し元オブジェクト格納 </param>
        ''' <param name="e">            イベント引数クラス格納 </param>
        ''' <remarks></remarks>
        ''' -------------------------------------------------------------------------
        Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        End Sub


        ''' ------------------------------------------------------------------------
        ''' <summary>
        '''     デバイス情報のプロパティ</summary>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------------------
        Public Property DeviceInformation() As MfpData.CDevice
            Get
                Return myDeviceInfo
            End Get
            Set(ByVal Value As MfpData.CDevice)
                myDeviceInfo = Value
            End Set
        End Property

        ''' ------------------------------------------------------------------------
        ''' <summary>
        '''     データオブジェクトからGUIにセットする </summary>
        ''' <param name="objIfaxMode">    データオブジェクト </param>
        ''' <param name="objCapability">  データオブジェクト </param>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------------------
        Public Sub ObjectToGUI( _
                    ByVal objIfaxMode As MfpData.Device.Address.Parameter.CIfaxMode, _
                    ByVal objCapability As MfpData.Device.Address.Parameter.CCapability)

            ' The destination address is the only value taken from the mode object here.
            With objIfaxMode

                Me.txtAddress.Text = .ToInfo

            End With

            ' Each check box is set straight from its capability flag, so an unset flag clears a
            ' box that was ticked from an earlier load.
            With objCapability

                With .Compression
                    Me.chkCompressionMMR.Checked = .IsMmr
                    Me.chkCompressionMR.Checked = .IsMr
                    Me.chkCompressionMH.Checked = .IsMh
                    ' The Mono box stands for the JPEG gray flag and the Color box for JPEG color,
                    ' not for a separate mode.
                    Me.chkCompressionMono.Checked = .IsJpegGray
                    Me.chkCompressionColor.Checked = .IsJpegColor
                End With

                ' Paper boxes pair by width index: A3 with width 3, B4 with width 2 and A4 with
                ' width 1; GUIToObject uses the same pairing so a round trip keeps each flag in
                ' place.
                With .PaperCapability
                    Me.chkPaperA3.Checked = .IsFaxOriginalWidth3
                    Me.chkPaperB4.Checked = .IsFaxOriginalWidth2
                    Me.chkPaperA4.Checked = .IsFaxOriginalWidth1
                End With

                ' The four boxes map one to one onto the four resolution flags; no box is forced
                ' on, so all four may end up cleared.
                With .ResolutionCapability
                    Me.chkResolution_600_600.Checked = .IsResol600_600
                    Me.chkResolution_400_400.Checked = .IsResol400_400
                    Me.chkResolution_200_200.Checked = .IsResol200_200
                    Me.chkResolution_200_100.Checked = .IsResol200_100
                End With

                ' The groups are enabled on every load, after the values are set, whatever the
                ' flags hold.
                controlEnabled(True)

            End With

        End Sub

        ''' ------------------------------------------------------------------------
        ''' <summary>
        '''     GUIからデータオブジェクトへセットする </summary>
        ''' <param name="objIfaxMode">    データオブジェクト </param>
        ''' <param name="objCapability">  データオブジェクト </param>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------------------
        Public Sub GUIToObject( _
                        ByRef objIfaxMode As MfpData.Device.Address.Parameter.CIfaxMode, _
                        ByRef objCapability As MfpData.Device.Address.Parameter.CCapability)

            ' Writes into the members of the passed objects, with the same field pairing
            ' ObjectToGUI uses.
            With objIfaxMode

                ' The text box content goes back unchanged; any limits on it come from the rules
                ' InitControl gave txtAddress.
                .ToInfo = Me.txtAddress.Text

            End With

            With objCapability

                ' Set to True on every save, whatever boxes are ticked, so even an all-cleared
                ' form still records an Ifax capability.
                .IsIfaxCapability = True

                With .Compression

                    .IsMmr = Me.chkCompressionMMR.Checked
                    .IsMr = Me.chkCompressionMR.Checked
                    .IsMh = Me.chkCompressionMH.Checked
                    ' Mono saves to the JPEG gray flag, matching how ObjectToGUI read it.
                    .IsJpegGray = Me.chkCompressionMono.Checked
                    .IsJpegColor = Me.chkCompressionColor.Checked

                End With

                ' Same width-index pairing as in ObjectToGUI: A3 to width 3, B4 to width 2, A4 to
                ' width 1.
                With .PaperCapability
                    .IsFaxOriginalWidth3 = Me.chkPaperA3.Checked
                    .IsFaxOriginalWidth2 = Me.chkPaperB4.Checked
                    .IsFaxOriginalWidth1 = Me.chkPaperA4.Checked
                End With

                ' Every resolution flag is overwritten from its box, so a cleared box clears the
                ' flag.
                With .ResolutionCapability
                    .IsResol600_600 = Me.chkResolution_600_600.Checked
                    .IsResol400_400 = Me.chkResolution_400_400.Checked
                    .IsResol200_200 = Me.chkResolution_200_200.Checked
                    .IsResol200_100 = Me.chkResolution_200_100.Checked
                End With

            End With

        End Sub

        ''' ------------------------------------------------------------------------
        ''' <summary>
        '''     コントロールを初期化する </summary>
        ''' <param name="objDefine">            設定値定義情報 </param>
        ''' <param name="objLabelNecessary">    ラベル情報</param>
        ''' <param name="objToolTip">           ツールチップ </param>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------------------
        Public Sub InitControl( _
                    ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CIfaxMode, _
                    ByRef objLabelNecessary As Label, _
                    ByRef objToolTip As System.Windows.Forms.ToolTip)

            ' The address box takes its settings from the ToInfo entry of the definition object
            ' and the FullName control type, and it is linked to its access label, the shared
            ' required-field label and the tooltip.
            Me.txtAddress.InitControl(objDefine.ToInfo, UserComponent.PsaInputText.ControlType.FullName, Me.lblIfaxAddress_Acs, objLabelNecessary, objToolTip)

            ' Every check box gets the same shared tooltip through the same helper, with no
            ' per-box definition.
            UserComponent.CCheckBox.InitControl(Me.chkCompressionMMR, objToolTip)
            UserComponent.CCheckBox.InitControl(Me.chkCompressionMR, objToolTip)
            UserComponent.CCheckBox.InitControl(Me.chkCompressionMH, objToolTip)
            UserComponent.CCheckBox.InitControl(Me.chkCompressionMono, objToolTip)
            UserComponent.CCheckBox.InitControl(Me.chkCompressionColor, objToolTip)

            UserComponent.CCheckBox.InitControl(Me.chkPaperA3, objToolTip)
            UserComponent.CCheckBox.InitControl(Me.chkPaperB4, objToolTip)
            UserComponent.CCheckBox.InitControl(Me.chkPaperA4, objToolTip)

            UserComponent.CCheckBox.InitControl(Me.chkResolution_600_600, objToolTip)
            UserComponent.CCheckBox.InitControl(Me.chkResolution_400_400, objToolTip)
            UserComponent.CCheckBox.InitControl(Me.chkResolution_200_200, objToolTip)
            UserComponent.CCheckBox.InitControl(Me.chkResolution_200_100, objToolTip)

        End Sub

        ''' <summary>Turns the capability groups (compression, paper, resolution) on or off.</summary>
        Private Sub controlEnabled(ByVal blnEnabled As Boolean)
            ' All three capability groups switch together; the address text box is not changed
            ' here.
            Me.grpCompression.Enabled = blnEnabled
            Me.grpPaper.Enabled = blnEnabled
            Me.grpResolution.Enabled = blnEnabled
        End Sub

    End Class

End Namespace
