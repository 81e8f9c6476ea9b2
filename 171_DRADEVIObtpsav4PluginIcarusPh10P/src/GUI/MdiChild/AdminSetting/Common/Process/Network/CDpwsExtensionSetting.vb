' Adapts a generic Windows Forms control to the DPWS extension settings panel and routes each
' admin-setting type to that panel's single enable control. Each routine first casts the passed
' control to the panel type. A Select Case then handles only ctlDpwsExtensionEnable, and every
' other type falls through to an empty string, Nothing or no action. Default values come from the
' original device admin setting object rather than from the panel. Saving is handed entirely to
' the panel's own GUIToObject, and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataContainer

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

Public Class CDpwsExtensionSetting

#Region "Get Control type"
    ''' <summary>
    ''' CType throws InvalidCastException when the control is not this panel type, and a Nothing
    ''' control passes through as Nothing. Callers must therefore pass the panel itself.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting
        Return CType(objControl, GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting)
    End Function

#End Region

#Region "GetDisplayData : Get the data to display on spread from parameter."
    ''' <summary>
    ''' Reads the control's value through GetValue, while GetDisplayValue below reads its GetText,
    ''' so the two can differ for the same item.
    ''' </summary>
    Public Shared Function GetDisplayData( _
    ByVal objControl As System.Windows.Forms.Control, _
    ByVal enmType As CConst.TypeAdminSetting) As String

        Dim strResult As String = ""
        Dim iControl As GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlDpwsExtensionEnable _
               : strResult = iControl.ctlDpwsExtensionEnable.GetValue

        End Select

        iControl = Nothing
        Return strResult
    End Function

#End Region

#Region "GetDisplayValue : Get the Text of UserControl."

    Public Shared Function GetDisplayValue( _
    ByVal objControl As System.Windows.Forms.Control, _
    ByVal enmType As CConst.TypeAdminSetting) As String

        Dim strResult As String = ""
        Dim iControl As GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting = GetControlType(objControl)

        ' Any type other than the enable item leaves strResult as an empty string.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlDpwsExtensionEnable _
               : strResult = iControl.ctlDpwsExtensionEnable.GetText

        End Select

        iControl = Nothing
        Return strResult
    End Function

#End Region

#Region "GetControl"
    Public Shared Function GetControl( _
        ByVal objControl As System.Windows.Forms.Control, _
        ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control

        Dim iControl As GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting = GetControlType(objControl)

        ' A matching type returns at once, so the clearing and Return Nothing below run only for
        ' unmatched types.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlDpwsExtensionEnable _
                : Return iControl.ctlDpwsExtensionEnable
        End Select

        iControl = Nothing
        Return Nothing
    End Function

#End Region

#Region "GetDefaultData : Use to set the default data for item."
    Public Shared Function GetDefaultData( _
    ByVal objOriginalDeviceAdminSetting As Device.CDeviceAdminSetting, _
    ByVal enmType As CConst.TypeAdminSetting, _
    ByVal objControl As System.Windows.Forms.Control) As String

        Dim strResult As String = ""
        ' The NetworkSetting.WebService chain is dereferenced before enmType is checked. A Nothing
        ' link there therefore throws even for unmatched types.
        Dim objParameter As Device.AdminSetting.Network.Parameter.CDpwsExtensionSetting = _
            objOriginalDeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlDpwsExtensionEnable _
                : strResult = CStr(objParameter.IsEnable)
        End Select

        objParameter = Nothing
        Return strResult
    End Function


#End Region

#Region "Set Visibility True for TargetPanel"

    ''' <summary>
    ''' Only ever sets Visible to True; nothing here hides the control again.
    ''' </summary>
    Public Shared Sub VisibleTargetPanel( _
    ByVal objControl As System.Windows.Forms.Control, _
    ByVal enmType As CConst.TypeAdminSetting)

        Dim iControl As GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlDpwsExtensionEnable _
                : iControl.ctlDpwsExtensionEnable.Visible = True
        End Select

        iControl = Nothing
    End Sub

#End Region

#Region "GUIToObject : Store the values of the Controls in the setting object."

    ''' <summary>
    ''' objDeviceAdminSetting is passed ByRef straight to the panel's GUIToObject, so any
    ''' replacement of the object made there reaches the caller.
    ''' </summary>
    Public Shared Sub GUIToObject( _
    ByVal objControl As System.Windows.Forms.Control, _
    ByRef objDeviceAdminSetting As Device.CDeviceAdminSetting)

        With GetControlType(objControl)
            .GUIToObject(objDeviceAdminSetting)
        End With
    End Sub

#End Region

#Region "Init Control : Was used to Init all Common setting Controls."

    Public Shared Sub InitControl( _
    ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)


        With GetControlType(objControl)

            ' Supplies the use and do-not-use messages from the parameter info, the panel's
            ' ToolTip1, and the Yes flag so the value is shown on the spread.
            .ctlDpwsExtensionEnable.InitControl _
                (objParameterInfo.DoUseMessage, _
                 objParameterInfo.DoNotUseMessage, .ToolTip1, _
                 objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        End With
    End Sub

#End Region

#Region "Get defineItem"
    ''' <summary>
    ''' Maps the enable type to the Enable definition item under the web service
    ''' DpwsExtensionSetting validator, and any other type to Nothing.
    ''' </summary>
    Private Shared Function GetDefineItem( _
        ByVal enmType As CConst.TypeAdminSetting) As Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter.CDefineItem

        With Define.Validater.DefDeviceInfoDetail_WebService.DpwsExtensionSetting
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDpwsExtensionEnable _
                    : Return .Enable
            End Select
        End With

        Return Nothing
    End Function

#End Region

End Class

End Namespace
