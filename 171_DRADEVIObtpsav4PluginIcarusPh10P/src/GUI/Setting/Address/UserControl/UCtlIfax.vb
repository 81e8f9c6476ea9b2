' Shows and edits one Internet fax address setting: a destination text box plus checkbox groups
' for compression, paper width and resolution capability. InitControl prepares the text box and
' every checkbox with the caller's tooltip and required-field label. ObjectToGUI copies an Ifax
' mode object and a capability object into those controls and then enables the three groups.
' GUIToObject writes the same controls back into the caller's objects using the same
' control-to-flag pairs. The device object stored through DeviceInformation is kept in a field
' that none of these methods reads.
Option Strict On
Option Explicit On
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
Namespace GUI.Setting.Address.UserControl

    Partial Public Class UCtlIfax
        ''' <summary>
        ''' Device model held only for the DeviceInformation property; nothing in this class reads
        ''' it.
        ''' </summary>
        Dim myDeviceInfo As CDevice
#Region "Functions"

        ''' <summary>Ifax setting check changed</summary>
        ''' <param name="sender">event sender</param>
        ''' <param name="e">event arguments</param>
        '''--------------------------------------------------------------------------
        Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        End Sub

        ''' <summary>set device model information</summary>
        ''' <param name="value">Device object<br/></param>
        ''' <return>CDevice</return>
        '''--------------------------------------------------------------------------
        Public Property DeviceInformation() As CDevice
            Get
                Return Me.myDeviceInfo
            End Get
            Set(value As CDevice)
                Me.myDeviceInfo = value
            End Set
        End Property

        ''' <summary>Convert object to GUI Field</summary>
        ''' <param name="objIfaxMode">Ifax Mode Object in DataObject</param>
        ''' <param name="objCapability">Capability Object in DataObject</param>
        '''--------------------------------------------------------------------------
        Public Sub ObjectToGUI(ByVal objIfaxMode As DataObjectV65.Device.Address.Parameter.CIfaxMode, _
                               ByVal objCapability As DataObjectV65.Device.Address.Parameter.CCapability)
            With objIfaxMode

                ' The destination address comes only from ToInfo; GUIToObject writes the text box
                ' back to the same property.
                txtAddress.Text = .ToInfo

            End With

            With objCapability


                ' Each compression flag drives exactly one checkbox: the Mono box shows the JPEG
                ' gray flag and the Color box the JPEG color flag.
                With .Compression
                    chkCompressionMMR.Checked = .IsMmr
                    chkCompressionMR.Checked = .IsMr
                    chkCompressionMH.Checked = .IsMh
                    chkCompressionMono.Checked = .IsJpegGray
                    chkCompressionColor.Checked = .IsJpegColor
                End With

                ' The paper boxes map to width levels in descending order: A3 to width 3, B4 to
                ' width 2, A4 to width 1. GUIToObject uses the same pairs, so change both
                ' together.
                With .PaperCapability
                    chkPaperA3.Checked = .IsFaxOriginalWidth3
                    chkPaperB4.Checked = .IsFaxOriginalWidth2
                    chkPaperA4.Checked = .IsFaxOriginalWidth1
                End With

                With .ResolutionCapability
                    chkResolution_600_600.Checked = .IsResol600_600
                    chkResolution_400_400.Checked = .IsResol400_400
                    chkResolution_200_200.Checked = .IsResol200_200
                    chkResolution_200_100.Checked = .IsResol200_100
                End With

                ' This is the only call to controlEnabled here, so the three groups keep their
                ' designer-set Enabled state until data has been loaded once.
                controlEnabled(True)
            End With
        End Sub

        ''' <summary>Convert GUI Field to object</summary>
        ''' <param name="objIfaxMode">Ifax Mode Object in DataObject</param>
        ''' <param name="objCapability">Capability Object in DataObject</param>
        '''--------------------------------------------------------------------------
        Public Sub GUIToObject(ByRef objIfaxMode As DataObjectV65.Device.Address.Parameter.CIfaxMode, _
                               ByRef objCapability As DataObjectV65.Device.Address.Parameter.CCapability)
            ' Both parameters are ByRef, but only their properties are assigned, so the caller's
            ' existing objects are changed in place. Neither may be Nothing, because the With
            ' blocks read members from them.
            With objIfaxMode
                .ToInfo = txtAddress.Text
            End With

            With objCapability
                ' Set to True on every save, even when no checkbox is ticked, so a saved
                ' capability is always marked as Ifax.
                .IsIfaxCapability = True

                ' Writes each flag from the same checkbox that ObjectToGUI fills from it, so
                ' loading and then saving without edits returns the same flag values.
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

        ''' <summary>Init UserControl / label property</summary>
        ''' <param name="objDefine">control define in DefineObject</param>
        ''' <param name="objLabelNecessary">Label necessary</param>
        ''' <param name="objToolTip">ToolTip</param>
        '''--------------------------------------------------------------------------
        Public Sub InitControl(ByVal objDefine As Abbr.CIfaxMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)

            With txtAddress
                ' The text box is set up from the define's ToInfo entry and linked to its own
                ' caption label, the shared required-field label and the shared tooltip.
                .InitControl(objDefine.ToInfo, PsaInputText.ControlType.PsaLabelAndText, _
                             Me.lblIfaxAddress_Acs, objLabelNecessary, objToolTip)
            End With

            With Me
                'Compression
                CCheckBox.InitControl(chkCompressionMMR, objToolTip)
                CCheckBox.InitControl(chkCompressionMR, objToolTip)
                CCheckBox.InitControl(chkCompressionMH, objToolTip)
                CCheckBox.InitControl(chkCompressionMono, objToolTip)
                CCheckBox.InitControl(chkCompressionColor, objToolTip)

                'Paper
                CCheckBox.InitControl(chkPaperA3, objToolTip)
                CCheckBox.InitControl(chkPaperB4, objToolTip)
                CCheckBox.InitControl(chkPaperA4, objToolTip)

                CCheckBox.InitControl(chkResolution_600_600, objToolTip)
                CCheckBox.InitControl(chkResolution_400_400, objToolTip)
                CCheckBox.InitControl(chkResolution_200_200, objToolTip)
                CCheckBox.InitControl(chkResolution_200_100, objToolTip)
            End With
        End Sub

        ''' <summary>Turns the capability groups (compression, paper, resolution) on or off.</summary>
        Private Sub controlEnabled(ByVal blnEnabled As Boolean)
            ' Enabling or disabling a group box also switches all the checkboxes inside it, so the
            ' user cannot change any capability while the groups are off.
            Me.grpCompression.Enabled = blnEnabled
            Me.grpPaper.Enabled = blnEnabled
            Me.grpResolution.Enabled = blnEnabled
        End Sub

#End Region


    End Class
End Namespace
