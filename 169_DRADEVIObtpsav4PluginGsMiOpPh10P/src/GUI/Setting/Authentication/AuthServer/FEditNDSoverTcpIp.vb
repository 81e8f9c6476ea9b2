' A dialog for editing one NDS-over-TCP/IP authentication server entry: its server name, tree and
' context. The constructor stores the parameter and device objects, builds the message box and
' styles the form, then binds each text box to its validation definition. Before the form is
' shown, the caller must set EditAuthenticationServerInfo, because the Load handler copies that
' object into the controls. On OK, the text is written back into the same object and validated
' against the device's server list; the dialog closes with OK only when validation passes. Cancel,
' and Alt+F4, close it with Cancel.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.UserComponent

Namespace GUI.Setting.Authentication.AuthServer

#Region " FEditNDSoverTcpip "

    '--------------------------------------------------------------------------------------------------------
    '   Class   :   FEditNDSoverTcpip
    '
    '   Detail  :   認証サーバー設定(NDS over TCP/IP)編集画面クラス                             
    '--------------------------------------------------------------------------------------------------------
    Public Partial Class FEditNDSoverTcpip
        Inherits Form

#Region " Field "

        ''' <summary>
        ''' Holds the message box title and help folder path, which are read during initialisation.
        ''' </summary>
        Private myParameterInfo As CParameterInfo
        ''' <summary>
        ''' The device whose authentication server list is passed to the validator when OK is
        ''' pressed.
        ''' </summary>
        Private myDeviceInfo As DataObjectV345.CDevice

        ''' <summary>
        ''' The entry being edited; OK writes the user's text straight into this object, so the
        ''' caller sees the changes through the property.
        ''' </summary>
        Private myEditAuthenticationServerInfo As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Private myOriginalAuthenticationServerInfo As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Private myMessageBox As Library.CMessageBox

#End Region

#Region " Constructor "

        '--------------------------------------------------------------------------------------------------------
        '   Method  :   FEditNDSoverTcpip()
        '   Purpose :   コンストラクタ
        '--------------------------------------------------------------------------------------------------------
        Public Sub New(ByVal _ParameterInfo As CParameterInfo, _
                       ByVal _DeviceInfo As DataObjectV345.CDevice)

            ' この呼び出しはデザイナーで必要です。
            InitializeComponent()
            ' InitializeComponent() 呼び出しの後で初期化を追加します。

            myInit(_ParameterInfo, _DeviceInfo)
        End Sub

#End Region

#Region " Property "

        '--------------------------------------------------------------------------------------------------------
        '   Method  :   EditAuthenticationServerInfo
        '   Purpose :   認証サーバー設定アクセサ
        '--------------------------------------------------------------------------------------------------------
        Public Property EditAuthenticationServerInfo() As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Get
                ' Returns the same instance that GUIToObject writes into, so after OK the caller
                ' reads the edited values here.
                Return Me.myEditAuthenticationServerInfo
            End Get
            Set(ByVal value As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo)
                ' Must be set before the form loads: ObjectToGUI reads it in a With block and
                ' would throw a NullReferenceException if it were Nothing.
                Me.myEditAuthenticationServerInfo = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------
        '   Method  :   OriginalAuthenticationServerInfo
        '   Purpose :   認証サーバー設定アクセサ
        '--------------------------------------------------------------------------------------------------------
        Public WriteOnly Property OriginalAuthenticationServerInfo() As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Set(ByVal value As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo)
                Me.myOriginalAuthenticationServerInfo = value
            End Set
        End Property


#End Region

#Region " Private Method "

        '--------------------------------------------------------------------------------------------------------
        '   Method  :   myInit()
        '   Purpose :   初期化
        '--------------------------------------------------------------------------------------------------------
        Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV345.CDevice)
            ' The parameter info must not be Nothing, because the next lines read its
            ' MessageBoxTitle and HelpFolderPath.
            myParameterInfo = _ParameterInfo
            myDeviceInfo = _DeviceInfo

            'メッセージボックスを設定
            myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)

            'フォームサイズを設定
            Library.CFormUtility.SetFormStyle(Me, _
                                              Library.CFormUtility.FormSizeType.Size_480_360, _
                                              Me.btnOK, _
                                              Me.btnCancel, _
                                              Nothing, _
                                              Me.ttlToolTip, _
                                              Me.hlpHelp, _
                                              myParameterInfo.HelpFolderPath, _
                                              True, _
                                              False, _
                                              True)

            'コントロール初期化
            InitControl()
        End Sub

        '--------------------------------------------------------------------------------------------------------
        '   Method  :   InitControl()
        '   Purpose :   コントロール初期化
        '--------------------------------------------------------------------------------------------------------
        Private Sub InitControl()
            ' Each InitControl call links a text box to its validation definition, its
            ' accessibility label, the shared required-field label and the shared tooltip; the
            ' three fields differ only in their layout type.
            Me.txtServerName.InitControl(Define.Validater.DefAuth_AuthSettingServerInfo.ServerName, _
                                         PsaInputText.ControlType.LabelTextbox, _
                                         Me.lblServerName_Acs, Me.lblNecessary, Me.ttlToolTip)

            Me.txtTree.InitControl(Define.Validater.DefAuth_AuthSettingServerInfo.NdsInfo.NdsTree, _
                                   PsaInputText.ControlType.LabelCollonTextbox, _
                                   Me.lblTree_Acs, Me.lblNecessary, Me.ttlToolTip)

            Me.txtContext.InitControl(Define.Validater.DefAuth_AuthSettingServerInfo.NdsInfo.NdsContext, _
                                      PsaInputText.ControlType.LabelCollonTextboxSupplement, _
                                      Me.lblContext_Acs, Me.lblNecessary, Me.ttlToolTip)

        End Sub

        '--------------------------------------------------------------------------------------------------------
        '   Method  :   ObjectToGUI()
        '   Purpose :   オブジェクトの値をGUI上に反映する
        '--------------------------------------------------------------------------------------------------------
        Private Sub ObjectToGUI()
            ' Index is a string, padded to two digits for display, so Index "3" shows as "03".
            With Me.myEditAuthenticationServerInfo
                Me.lblNumber.Text = .Index.PadLeft(2, "0"c)

                Me.txtServerName.Text = .ServerName

                ' Tree and context come from the nested NdsInfo object, so that object must
                ' already exist on the entry.
                With .NdsInfo
                    Me.txtTree.Text = .NdsTree
                    Me.txtContext.Text = .NdsContext
                End With

            End With
        End Sub

        '--------------------------------------------------------------------------------------------------------
        '   Method  :   GUIToObject()
        '   Purpose :   GUI上の値をオブジェクトに反映する
        '--------------------------------------------------------------------------------------------------------
        Private Sub GUIToObject(ByVal objAuthenticationServerInfo As DataObjectV345.Device.UserAuth.Parameter.CAuthenticationServerInfo)
            ' Overwrites the passed object in place; nothing is copied, so invalid input is kept
            ' on the object even when validation then fails.
            With objAuthenticationServerInfo
                .ServerName = Me.txtServerName.Text

                With .NdsInfo
                    .NdsTree = Me.txtTree.Text
                    .NdsContext = Me.txtContext.Text
                End With

            End With
        End Sub


#End Region

#Region " Event Method "

        ''' <summary>
        ''' Runs once when the form first loads, so the controls show the entry set before
        ''' ShowDialog; later changes to the property are not shown.
        ''' </summary>
        Private Sub FSingleEdit_Load(ByVal sender As Object, _
                                     ByVal e As EventArgs) Handles MyBase.Load

            'オブジェクトの値をGUI上に反映する
            ObjectToGUI()

        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, _
                                ByVal e As EventArgs) Handles btnOK.Click

            ' Filled by the validator through its last argument with the message resource for the
            ' first failing item.
            Dim strMessageCode As String = ""

            'GUI上の値をオブジェクトに反映する
            GUIToObject(Me.myEditAuthenticationServerInfo)


            ' The one-based string Index is turned into a zero-based position in the device's
            ' server list; for example, Index "3" gives CInt("3") - 1 = 2. On failure DialogResult
            ' is not set here, so the form stays open for correction.
            If Not (Utility.CAuthServerSetting.Validator(Me.myEditAuthenticationServerInfo, CInt(Me.myEditAuthenticationServerInfo.Index) - 1, Me.myDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList, strMessageCode)) Then
                '入力検証エラーの場合
                'フォーカス設定とエラーメッセージ表示
                SetFocusErrorControl(strMessageCode)

            Else
                '入力検証OK
                'OKで閉じる
                Me.DialogResult = DialogResult.OK

            End If
        End Sub

        ''' <summary>
        ''' Sets DialogResult to Cancel, which closes the modal dialog; the edited object is not
        ''' touched on this path.
        ''' </summary>
        Private Sub btnCancel_Click(ByVal sender As Object, _
                                    ByVal e As EventArgs) Handles btnCancel.Click
            'キャンセルで閉じる
            Me.DialogResult = DialogResult.Cancel
        End Sub

        ''' <summary>
        ''' Routes Alt+F4 through the Cancel button so the dialog closes with DialogResult.Cancel,
        ''' the same as clicking Cancel.
        ''' </summary>
        Private Sub FSingleEdit_KeyDown(ByVal sender As Object, _
                                        ByVal e As KeyEventArgs) Handles MyBase.KeyDown
            If e.Alt AndAlso _
               e.KeyCode = Keys.F4 Then
                Me.btnCancel.PerformClick()
            End If
        End Sub

        '--------------------------------------------------------------------------------------------------------
        '   Method  :   SetFocusErrorControl()
        '   Purpose :   エラーコントロールにフォーカスを設定し、エラーメッセージボックスを表示
        '--------------------------------------------------------------------------------------------------------
        Private Sub SetFocusErrorControl(ByVal strErrorResource As String)

            ' The control to focus is chosen from the item stored in
            ' Define.Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO, not from the
            ' message code passed in. When that item matches none of the three fields, focus goes
            ' to OK.
            Select Case Define.Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO
                Case Define.Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerName
                    Me.txtServerName.Focus()

                Case Define.Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.NdsInfo_NdsTree
                    Me.txtTree.Focus()

                Case Define.Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.NdsInfo_NdsContext
                    Me.txtContext.Focus()

                Case Else
                    Me.btnOK.Focus()
            End Select

            'エラーメッセージ表示
            Me.myMessageBox.ShowErrorMsgBackDetail(strErrorResource, Define.Validater.ErrorFormatPatternValue)
        End Sub

#Region " リンク押下イベント（ヘルプ） "
        ''' <summary>
        ''' Opens help for this form through the HelpProvider that SetFormStyle configured with the
        ''' help folder path.
        ''' </summary>
        Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

            '-------------------------------------------------------
            'ヘルプ画面表示
            '-------------------------------------------------------
            Library.CFormUtility.DoShowHelp(CType(Me, Form) _
                                            , CType(Me.hlpHelp, _
                                            HelpProvider))

        End Sub
#End Region

        Private Sub FEditNDSoverTcpIp_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
            If e.Alt AndAlso _
               e.KeyCode = Keys.F4 Then
                Me.btnCancel.PerformClick()
            End If
        End Sub

#End Region

    End Class

#End Region

End Namespace
