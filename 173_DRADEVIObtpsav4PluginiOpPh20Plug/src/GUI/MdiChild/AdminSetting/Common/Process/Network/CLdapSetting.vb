' Connects an MfpLdapSetting user control for the LDAP network settings with the device
' admin-setting data. Each public Shared method takes a plain Control, casts it to MfpLdapSetting
' through GetControlType, and then switches on a CConst.TypeAdminSetting value. Only the
' ctlLdapEnable and ctlLdapDefaultServer kinds are handled: the methods read the stored value or
' the shown text, return or show the child control, or take the initial value from a
' CDeviceAdminSetting. InitControl sets up both child controls from parameter info and from the
' Validater definitions. GUIToObject leaves the copy back into the data entirely to the control.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

    ''' <summary>
    ''' Every member is Shared and the class keeps no fields, so calls share no state and each call
    ''' works only on the control and data passed to it.
    ''' </summary>
    Public Class CLdapSetting

#Region "クラス内部利用メソッドPart.ここの処理は理解した人だけがさわること"

        '======================================================================
        ' 引数の制御タイプを引数タイプに変換
        '======================================================================
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpLdapSetting
            ' DirectCast throws InvalidCastException when objControl is not an MfpLdapSetting or a
            ' type derived from it. A Nothing argument comes back as Nothing, so the caller then
            ' fails on its first member access.
            Return DirectCast(objControl, MfpLdapSetting)
        End Function
#End Region

#Region "クラス内部アクセスメソッドPart.このクラス内から使用するメソッドを定義します"
        '======================================================================
        ' データiOpProfileに設定するための値を返す
        '======================================================================
        Public Shared Function GetDisplayData(ByVal objControl As Control, _
                                              ByVal enmType As CConst.TypeAdminSetting) As String

            '------------------------------------------------------------------
            ' 戻り値宣言
            '------------------------------------------------------------------
            Dim strRet As String

            '------------------------------------------------------------------
            ' 準備
            '------------------------------------------------------------------
            strRet = ""

            ' The value comes from GetValue here, while GetDisplayValue calls GetText on the same
            ' child controls, so this method returns the stored form rather than the shown text.
            Dim ctlControl As MfpLdapSetting
            ctlControl = GetControlType(objControl)

            ' Only the two LDAP kinds are matched; any other enum value leaves strRet as "" and
            ' the caller gets an empty string, not an error.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLdapEnable
                    strRet = ctlControl.ctlLdapEnable.GetValue()
                Case CConst.TypeAdminSetting.ctlLdapDefaultServer
                    strRet = ctlControl.ctlLdapDefaultServer.GetValue()
            End Select

            ' This only clears the local reference; the user control and its child controls are
            ' left as they are.
            ctlControl = Nothing

            '------------------------------------------------------------------
            ' 終了処理
            '------------------------------------------------------------------

            '------------------------------------------------------------------
            ' 戻り値を返す
            '------------------------------------------------------------------
            Return strRet

        End Function

        '======================================================================
        ' 表示用の値を返す
        '======================================================================
        Public Shared Function GetDisplayValue(ByVal objControl As Control, _
                                               ByVal enmType As CConst.TypeAdminSetting) As String

            '------------------------------------------------------------------
            ' 戻り値宣言
            '------------------------------------------------------------------
            Dim strRet As String

            '------------------------------------------------------------------
            ' 準備
            '------------------------------------------------------------------
            strRet = ""

            Dim ctlControl As MfpLdapSetting
            ctlControl = GetControlType(objControl)

            ' Same dispatch as GetDisplayData, but GetText returns the text the control shows; any
            ' kind not listed again gives "".
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLdapEnable
                    strRet = ctlControl.ctlLdapEnable.GetText()
                Case CConst.TypeAdminSetting.ctlLdapDefaultServer
                    strRet = ctlControl.ctlLdapDefaultServer.GetText()
            End Select

            ctlControl = Nothing

            '------------------------------------------------------------------
            ' 終了処理
            '------------------------------------------------------------------

            '------------------------------------------------------------------
            ' 戻り値を返す
            '------------------------------------------------------------------
            Return strRet

        End Function

        '======================================================================
        ' 対象Controlを返します
        '======================================================================
        Public Shared Function GetControl(ByVal objControl As Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) _
                                                   As Control
            '------------------------------------------------------------------
            ' 戻り値を返す
            '------------------------------------------------------------------
            Dim ctlControl As MfpLdapSetting
            ' Unlike the other getters, this method returns straight from inside the Select for
            ' the two handled kinds.
            ctlControl = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLdapEnable
                    Return ctlControl.ctlLdapEnable
                Case CConst.TypeAdminSetting.ctlLdapDefaultServer
                    Return ctlControl.ctlLdapDefaultServer
            End Select

            ' These lines run only when enmType matches neither case, so callers must be ready for
            ' a Nothing result.
            ctlControl = Nothing
            Return Nothing

        End Function

        '======================================================================
        ' 初期値表示用の値を返す
        '   データの設定は呼び出し元にて行う
        '======================================================================
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As Control) As String

            '------------------------------------------------------------------
            ' 戻り値宣言
            '------------------------------------------------------------------
            Dim strRet As String

            '------------------------------------------------------------------
            ' 準備
            '------------------------------------------------------------------
            strRet = ""
            ' The initial value comes from the original device settings, not from the GUI, so
            ' NetworkSetting and its Ldap member must both be set or this line throws. The method
            ' returns only the text; the caller puts it into the control.
            Dim objLdapSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CLdap = objOriginalDeviceAdminSetting.NetworkSetting.Ldap

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLdapEnable
                    ' ToString turns the enable flag into text so that both cases return a String;
                    ' DefaultServer is returned unchanged.
                    strRet = objLdapSetting.IsEnable.ToString
                Case CConst.TypeAdminSetting.ctlLdapDefaultServer
                    strRet = objLdapSetting.DefaultServer
            End Select

            ' Clearing the local leaves the Ldap object inside objOriginalDeviceAdminSetting
            ' untouched.
            objLdapSetting = Nothing

            '------------------------------------------------------------------
            ' 戻り値を返す
            '------------------------------------------------------------------
            Return strRet

        End Function

        '======================================================================
        ' 表示対象に対象Controlを移動します
        '======================================================================
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, _
                                             ByVal enmType As CConst.TypeAdminSetting)
            '------------------------------------------------------------------
            ' 準備
            '------------------------------------------------------------------

            Dim ctlControl As MfpLdapSetting
            ' The matching child control is only ever made visible here; nothing is hidden, and an
            ' unhandled kind changes nothing.
            ctlControl = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLdapEnable
                    ctlControl.ctlLdapEnable.Visible = True

                Case CConst.TypeAdminSetting.ctlLdapDefaultServer
                    ctlControl.ctlLdapDefaultServer.Visible = True
            End Select
            ctlControl = Nothing

        End Sub

        '======================================================================
        ' GUIの表示からObjectへ詰め直し
        '======================================================================
        Public Shared Sub GUIToObject(ByVal objControl As Control, _
                                      ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            '------------------------------------------------------------------
            ' 準備
            '------------------------------------------------------------------

            Dim ctlLdap As MfpLdapSetting
            ' The cast is the only work done here, and a control of the wrong type throws before
            ' any data is written.
            ctlLdap = GetControlType(objControl)

            ' The whole copy from GUI to data happens in the control's own GUIToObject, and this
            ' class adds no per-field logic. The ByRef parameter is handed on as is, so any
            ' replacement the control makes can reach the caller.
            ctlLdap.GUIToObject(objDeviceAdminSetting)

            ctlLdap = Nothing
        End Sub

        '======================================================================
        ' GUIの初期化
        '======================================================================
        Public Shared Sub InitControl(ByVal objControl As Control, _
                                      ByVal objParameterInfo As CParameterInfo)

            '------------------------------------------------------------------
            ' 準備
            '------------------------------------------------------------------
            Dim ctlControl As MfpLdapSetting
            ' Both child controls are set up in a single call, and both share the parent control's
            ' ToolTip1.
            ctlControl = GetControlType(objControl)

            '------------------------------------------------------------------
            ' ctlLdapEnable
            '------------------------------------------------------------------
            ctlControl.ctlLdapEnable.InitControl(objParameterInfo.OnMessage, _
                                                 objParameterInfo.OffMessage, _
                                                 ctlControl.ToolTip1, _
                                                 objParameterInfo, _
                                                 CConst.DoDispValueOnSpread.Yes)

            '------------------------------------------------------------------
            ' ctlLdapDefaultServer
            '------------------------------------------------------------------
            ctlControl.ctlLdapDefaultServer.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLdapDefaultServer), _
                                                        DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility.CAdmin.GetLdapDefaultServerItemList(), _
                                                        ctlControl.ToolTip1, _
                                                        objParameterInfo, _
                                                        CConst.DoDispValueOnSpread.Yes)

            '------------------------------------------------------------------
            ' 終了
            '------------------------------------------------------------------
            ctlControl = Nothing

        End Sub


        '======================================================================
        ' Difine情報の引き渡し
        '======================================================================
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) _
                                               As DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter.CDefineItem

            '------------------------------------------------------------------
            ' 準備
            '------------------------------------------------------------------
            Dim objLdap As DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DeviceInfoDetail.CLdap
            ' All LDAP definition items come from the single DefDeviceInfoDetail_Ldap object on
            ' Validater, and this method picks one item from it by kind.
            objLdap = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Validater.DefDeviceInfoDetail_Ldap

            '------------------------------------------------------------------
            ' 戻り値を返す
            '------------------------------------------------------------------
            Select Case enmType
                ' The enum kind maps to the definition member: ctlLdapEnable to Enable, and
                ' ctlLdapDefaultServer to DefaultServer.
                Case CConst.TypeAdminSetting.ctlLdapEnable
                    Return objLdap.Enable
                Case CConst.TypeAdminSetting.ctlLdapDefaultServer
                    Return objLdap.DefaultServer
            End Select
            ' Only an unhandled kind reaches this point, and it returns Nothing as the definition
            ' item for InitControl to pass on.
            objLdap = Nothing
            Return Nothing

        End Function

#End Region

    End Class

End Namespace
