' Edits one manual code page setting in a modal dialog that reads from and writes to the settings
' held by a CFileImportData. The constructor stores that object first, and then fills the text box
' and name label from the stored code, where a code of 0 means no manual code page. OK runs
' chkData, which accepts an empty box or a number from 1 to 65535 that System.Text.Encoding can
' resolve, and only then stores the code with its encoding name and closes with OK. Leaving the
' text box refreshes the name label from the same encoding lookup.
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Utility
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.GUI.Base
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Constant.FFixed
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data

Namespace GUI.Ldf

    ''' <summary>
    ''' Class Name : FCodePageManualSetting
    ''' Description :<para>Form Class to Set コードページマニュアル設定</para>
    ''' </summary>
    ''' <remarks>
    ''' Class Name : FCodePageManualSetting
    ''' <para></para>
    ''' </remarks>
    Friend Class FCodePageManualSetting
        Inherits FDialog
#Region "Constructor"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <param name="objFileImportData">object for input data</param>
        Public Sub New(ByVal objFileImportData As CFileImportData)
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

            'Add any initialization after the InitializeComponent() call.
            myFileImportData = objFileImportData
            ' myInit reads myFileImportData, so the field has to be assigned before this call or
            ' the reads would hit a null reference.
            myInit()
        End Sub
#End Region


#Region "Member Data"
        ''' <summary>
        ''' OK writes the chosen code and name into SettingData.LdfSetting of this object, which is
        ''' how the caller gets the result of the dialog.
        ''' </summary>
        Dim myFileImportData As CFileImportData
#End Region

#Region " myInit "
        ''' <summary>
        ''' Initialize the Form
        ''' </summary>
        Private Sub myInit()

            myFormResourceSetting(Me.ToolTip1)
            ResourceUtl.setNecessary(txtCodePageManualCode.Text, False)
            Me.HelpProvider1.HelpNamespace = Me.myFileImportData.Request.CommonSetting.HelpPath

            ' Zero stands for no manual code page, so the box and label keep their designer
            ' values, and OK with an empty box writes 0 back.
            If (myFileImportData.SettingData.LdfSetting.CodePageManualCode <> 0) Then
                Me.txtCodePageManualCode.Text = myFileImportData.SettingData.LdfSetting.CodePageManualCode.ToString()
                Me.lblCodePageManualName_No.Text = myFileImportData.SettingData.LdfSetting.CodePageManualName
            End If


        End Sub
#End Region

#Region " ｸﾘｯｸイベント【btnOK_Click】 "
        ''' <summary>
        ''' Handles button click event
        ''' </summary>
        Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
            If (chkData()) Then
                If (Me.txtCodePageManualCode.Text = "") Then
                    ' An empty box clears the setting to code 0 and an empty name, the same pair
                    ' that myInit treats as unset.
                    myFileImportData.SettingData.LdfSetting.CodePageManualCode = 0 'Nhập番号  
                    Me.myFileImportData.SettingData.LdfSetting.CodePageManualName = ""  'Nhập名称
                Else
                    myFileImportData.SettingData.LdfSetting.CodePageManualCode = CInt(txtCodePageManualCode.Text) 'Nhập番号  
                    ' The name is looked up again from the code rather than read from the label,
                    ' so the stored name always matches the stored code.
                    Me.myFileImportData.SettingData.LdfSetting.CodePageManualName = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).EncodingName 'Nhập名称
                End If

                ' Setting a DialogResult other than None closes a modal form and hands OK back to
                ' the caller of ShowDialog.
                Me.DialogResult = DialogResult.OK
            Else
                ' None keeps the dialog open so the user can correct the value that the failed
                ' check has just focused.
                Me.DialogResult = DialogResult.None
            End If
        End Sub
#End Region


#Region " ｸﾘｯｸイベント【btnCancel_Click】 "
        ''' <summary>
        ''' Handles button click event
        ''' </summary>
        Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            ' Closing a modal form this way gives the caller DialogResult.Cancel, and LdfSetting
            ' is left unchanged.
            Me.Close() 'fortify対応（Closeが呼ばれる場合の後処理不足）2011/08/30
        End Sub
#End Region


#Region " chkData "
        ''' <summary>
        ''' Check values valid of control before return parent
        ''' </summary>
        ''' <returns>Boolean</returns>
        Private Function chkData() As Boolean
            Dim ec As EChkErrorCode

            ' An empty box is valid here and means the manual code page is cleared.
            If (txtCodePageManualCode.Text = "") Then
                Return True
            End If

            ' The error code set by chkNumeric picks the warning resource; a code not listed in
            ' the Select shows no message but still fails the check.
            If (CheckUtl.chkNumeric(txtCodePageManualCode.Text, True, 5, ec) = False) Then
                txtCodePageManualCode.Focus()

                Select Case ec
                    Case EChkErrorCode.NECESSARY
                        MessageUtl.Warning(Me, myGetResource(2))
                    Case EChkErrorCode.MAX_LENGTH
                        MessageUtl.Warning(Me, myGetResource(3)) 'FIXED_LANG
                    Case EChkErrorCode.NUMERIC
                        MessageUtl.Warning(Me, myGetResource(4))
                End Select
                Return False
            Else
                ' The numeric check alone lets values such as 0 or 70000 through, so the range 1
                ' to 65535 is tested before any encoding lookup.
                If (CInt(txtCodePageManualCode.Text) < 1 Or CInt(txtCodePageManualCode.Text) > 65535) Then
                    txtCodePageManualCode.Focus()
                    MessageUtl.Warning(Me, myGetResource(5))
                    Return False
                Else
                    ' The code is in range but still has to be one the runtime can build an
                    ' Encoding for.
                    Return chkDataCodePage()
                End If
            End If


        End Function

#End Region

#Region " chkDataCodePage " 'FIXED_LANG
        ''' <summary>
        ''' Check Code Page value
        ''' </summary>
        ''' <returns>Boolean</returns>
        Private Function chkDataCodePage() As Boolean
            Try
                ' Only whether GetEncoding throws matters; the WindowsCodePage value is discarded,
                ' and the catch for Exception comes last so the narrower ones keep their own
                ' messages.
                Dim myencoder As Integer = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).WindowsCodePage
                Return True
            Catch ex As ArgumentOutOfRangeException
                txtCodePageManualCode.Focus()
                MessageUtl.Warning(Me, myGetResource(5))
                Return False
            Catch ex1 As NotSupportedException
                txtCodePageManualCode.Focus()
                MessageUtl.Warning(Me, myGetResource(6))
                Return False
            Catch exc As Exception
                txtCodePageManualCode.Focus()
                MessageUtl.Warning(Me, myGetResource(6))
                Return False
            End Try
        End Function
#End Region

#Region " txtCodePageManualCode "

#Region " GotFocus "
        ''' <summary>
        ''' txtCodePageManualCode got focus event handle
        ''' </summary>
        Private Sub txtCodePageManualCode_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCodePageManualCode.GotFocus
            ' Selecting all text on focus lets new typing replace the old code.
            txtCodePageManualCode.SelectAll()
        End Sub
#End Region

#Region " LostFocus "
        ''' <summary>
        ''' txtCodePageManualCode lost focus event handle
        ''' </summary>
        Private Sub txtCodePageManualCode_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCodePageManualCode.LostFocus
            ' The label is cleared first so any input that fails the check or the lookup leaves it
            ' empty instead of showing the previous name.
            Me.lblCodePageManualName_No.Text = ""
            Dim ec As EChkErrorCode
            ' Exceptions from the lookup are swallowed so leaving the box never shows an error;
            ' warnings come only from OK.
            Try
                If (CheckUtl.chkNumeric(txtCodePageManualCode.Text, True, 5, ec)) Then
                    Me.lblCodePageManualName_No.Text = System.Text.Encoding.GetEncoding(CInt(txtCodePageManualCode.Text)).EncodingName
                End If
            Catch exc As Exception
            End Try
        End Sub
#End Region
#End Region

    End Class
End Namespace
