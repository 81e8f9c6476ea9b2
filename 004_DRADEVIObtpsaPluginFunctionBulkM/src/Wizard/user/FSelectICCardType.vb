' Lets the user pick one of two IC card types, TypeA or Felica, through two radio buttons, and
' exposes the choice as the CardType property. The form's style and resource strings are applied
' when it loads.
Option Strict On
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource

Namespace Wizard.user
Public Class FSelectICCardType

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' The getter returns TypeA only when rdoTypeA is checked and Felica in every other case. The
    ''' setter checks the matching button and leaves both buttons unchanged for any other enum
    ''' value.
    ''' </summary>
    Public Property CardType() As v3.DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
        Get
            If rdoTypeA.Checked Then
                Return v3.DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TypeA
            Else
                Return v3.DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
            End If
        End Get
        Set(ByVal value As v3.DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum)
            Select Case value
                Case v3.DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    rdoFelica.Checked = True
                Case v3.DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TypeA
                    rdoTypeA.Checked = True
            End Select
        End Set
    End Property

    Private Sub FSelectICCardType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CUtil.InitFormStyle(Me)

        CResourceUtility.SetResource(Me, Me.ToolTip1)
    End Sub

End Class
End Namespace
