' Offers the same per-item entry points as the other network setting helpers, here for the IP
' filtering panel (MfpIPFilteringInfo). Every Select Case in the class has no Case branches and
' GUIToObject and InitControl have empty bodies. As a result, each reader returns an empty string
' or Nothing and each writer changes nothing.
#Region "Reference (Namespace)"
Imports SysConst = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Constants
Imports KmPsaControl = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.UserControl
#End Region

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

    Public Class CIPFilteringInfo

        ''' <summary>
        ''' GetDisplayData, GetDisplayValue, GetControl, VisibleTargetPanel and InitControl cast
        ''' through this, so a control that is not an MfpIPFilteringInfo raises InvalidCastException
        ''' even though nothing further happens.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpIPFilteringInfo
            Return CType(objControl, DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpIPFilteringInfo)
        End Function


#Region "GUI To Object"

#Region "GetDisplayData"

        ''' <summary>
        ''' With no Case branches, the result is the empty string for any enmType; GetDisplayValue
        ''' behaves the same way.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

            Dim targetCtl As String = ""

            With GetControlType(objControl)

                Select Case enmType

                End Select
            End With

            Return targetCtl
        End Function

#End Region

#Region "GetDisplayValue"

        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim targetCtl As String = ""

            With GetControlType(objControl)
                Select Case enmType

                End Select
            End With

            Return targetCtl

        End Function

#End Region

#Region "GetControl"

        ''' <summary>
        ''' Returns Nothing for every item, so callers never receive a control to act on.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control

            With GetControlType(objControl)
                Select Case enmType

                End Select
            End With

            Return Nothing

        End Function

#End Region

#Region "GetDefaultData"

        ''' <summary>
        ''' Returns the empty string for every item without reading any field of the data object.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As Control) As String

            Dim targetCtl As String = ""

            With objOriginalDeviceAdminSetting
                Select Case enmType

                End Select
            End With

            Return targetCtl

        End Function

#End Region

#End Region

#Region "Object To GUI"

#Region "VisibleTargetPanel"

        ''' <summary>
        ''' Makes no control visible for any item.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            With GetControlType(objControl)
                Select Case enmType

                End Select
            End With
        End Sub

#End Region

#End Region

#Region "GUI To Object/Object To GUI (all)"

#Region "GUIToObject"

        ''' <summary>
        ''' Leaves objDeviceAdminSetting unchanged and never casts objControl.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceAdminSetting)

        End Sub

#End Region

#Region "InitControl"

        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
            With GetControlType(objControl)

            End With
        End Sub

#End Region

#Region "GetDefineItem"

        ''' <summary>
        ''' Has no cases, so every item maps to no define item and the result is Nothing.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
            With enmType
                Select Case enmType


                End Select
            End With

            Return Nothing
        End Function

#End Region

#End Region

    End Class

End Namespace
