' Modal dialog for entering one card ID for a preset card type. Before showing it, the caller sets
' CardType (the value the rules switch on), DispCardType (the text shown) and CardId. On load, the
' type combo box gets that single locked entry, and the text box gets the current ID and a
' type-specific MaxLength. OK copies the text into CardId and closes with DialogResult.OK only
' when chkCardId passes, showing a format message otherwise; Cancel closes with
' DialogResult.Cancel. The caller reads CardId after an OK result.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common

Namespace Wizard.user.editor
Public Class FCardIdInput

#Region " プロパティ "

    ''' <summary>
    ''' Compared against literal type names in chkCardId and SetCardIdMaxLength; any unlisted value
    ''' falls through to the 1024-character rules.
    ''' </summary>
    Private myCardType As String
    ''' <summary>
    ''' カードタイプ　FieldValue
    ''' </summary>
    Public Property CardType() As String
        Get
            Return myCardType
        End Get
        Set(ByVal Value As String)
            myCardType = Value
        End Set
    End Property

    ''' <summary>
    ''' Only displayed in the combo box; validation never reads it.
    ''' </summary>
    Private myDispCardType As String
    ''' <summary>
    ''' カードタイプをコンボボックスに表示するための文字列（FormatName）
    ''' </summary>
    Public Property DispCardType() As String
        Get
            Return myDispCardType
        End Get
        Set(ByVal Value As String)
            myDispCardType = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the initial ID before load and the typed text after OK is pressed, even when
    ''' validation then fails.
    ''' </summary>
    Private myCardId As String
    Public Property CardId() As String
        Get
            Return myCardId
        End Get
        Set(ByVal Value As String)
            myCardId = Value
        End Set
    End Property

    Private myCardTypeList As v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList

#End Region

#Region " フィールド "

    Private myMessageBox As System.Windows.Forms.MessageBox

#End Region

#Region " ボタン押下 "

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult on a modal form closes it.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' CardId is overwritten before validation because chkCardId reads the property, not the
        ' text box.
        CardId = Me.txtCardId.Text
        If chkCardId() = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

#End Region

    Private Sub FCardIdInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CUtil.InitFormStyle(Me)
        CResourceUtility.SetResource(Me, ToolTip1)

        'カードタイプコンボボックスの作成
        cmbCardType.Items.Add(DispCardType)
        ' SelectedIndex 0 needs the single item just added, so DispCardType must be set before the
        ' form loads; the box is disabled so the type cannot be changed here.
        cmbCardType.SelectedIndex = 0
        cmbCardType.Enabled = False

        'カードIDテキストボックス値の読み込み
        txtCardId.Text = CardId
        ' Runs after the text is loaded, so an initial ID longer than the new limit stays as set;
        ' MaxLength only limits what the user types.
        SetCardIdMaxLength()

    End Sub

#Region " Validate処理 "

    ''' <summary>
    ''' カードID：フォーマット・必須チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function chkCardId() As Boolean

        ' The first check is length in characters per card type: Felica needs exactly 16, Mifare
        ' 8, MifarePid 32, the Fcf and Ssfc types 544, and Android 16 or 32. Multiple rejects only
        ' empty input, ExtraCardType_117 allows up to 256 and any other type up to 1024, so for
        ' those types empty input passes this step.
        Select Case CardType
            Case "Felica"
                If CardId.Length <> 16 Then
                    System.Windows.Forms.MessageBox.Show( _
                    CResourceUtility.getResource("ValidateError_Format"), _
                    System.Windows.Forms.Application.ProductName, _
                    System.Windows.Forms.MessageBoxButtons.OK, _
                    System.Windows.Forms.MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Mifare"
                If CardId.Length <> 8 Then
                    System.Windows.Forms.MessageBox.Show( _
                    CResourceUtility.getResource("ValidateError_Format"), _
                    System.Windows.Forms.Application.ProductName, _
                    System.Windows.Forms.MessageBoxButtons.OK, _
                    System.Windows.Forms.MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "FcfGeneral", "FcfCampus", "Ssfc"
                If CardId.Length <> 544 Then
                    System.Windows.Forms.MessageBox.Show( _
                    CResourceUtility.getResource("ValidateError_Format"), _
                    System.Windows.Forms.Application.ProductName, _
                    System.Windows.Forms.MessageBoxButtons.OK, _
                    System.Windows.Forms.MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "MifarePid"
                If CardId.Length <> 32 Then
                    System.Windows.Forms.MessageBox.Show( _
                    CResourceUtility.getResource("ValidateError_Format"), _
                    System.Windows.Forms.Application.ProductName, _
                    System.Windows.Forms.MessageBoxButtons.OK, _
                    System.Windows.Forms.MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Multiple"
                If CardId.Length = 0 Then
                    System.Windows.Forms.MessageBox.Show( _
                    CResourceUtility.getResource("ValidateError_Format"), _
                    System.Windows.Forms.Application.ProductName, _
                    System.Windows.Forms.MessageBoxButtons.OK, _
                    System.Windows.Forms.MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "Android"
                ' And evaluates both sides here; the ID fails only when its length is neither 16
                ' nor 32.
                If CardId.Length <> 16 And CardId.Length <> 32 Then
                    System.Windows.Forms.MessageBox.Show( _
                    CResourceUtility.getResource("ValidateError_Format"), _
                    System.Windows.Forms.Application.ProductName, _
                    System.Windows.Forms.MessageBoxButtons.OK, _
                    System.Windows.Forms.MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case "ExtraCardType_117"
                If CardId.Length > 256 Then
                    System.Windows.Forms.MessageBox.Show( _
                    CResourceUtility.getResource("ValidateError_Format"), _
                    System.Windows.Forms.Application.ProductName, _
                    System.Windows.Forms.MessageBoxButtons.OK, _
                    System.Windows.Forms.MessageBoxIcon.Exclamation)
                    Return False
                End If
            Case Else
                If CardId.Length > 1024 Then
                    System.Windows.Forms.MessageBox.Show( _
                    CResourceUtility.getResource("ValidateError_Format"), _
                    System.Windows.Forms.Application.ProductName, _
                    System.Windows.Forms.MessageBoxButtons.OK, _
                    System.Windows.Forms.MessageBoxIcon.Exclamation)
                    Return False
                End If
        End Select

        '============================= v3.0対応 Start =============================

        'ExtraCardType_117以外は２バイト単位の数値のチェックを行う
        If CardType <> "ExtraCardType_117" Then
            ' An odd length, for example 7 characters for a Multiple card, fails here with the
            ' hex-format message rather than the length message.
            If CardId.Length Mod 2 <> 0 Then
                System.Windows.Forms.MessageBox.Show( _
                CResourceUtility.getResource("ValidateError_HexFormat"), _
                System.Windows.Forms.Application.ProductName, _
                System.Windows.Forms.MessageBoxButtons.OK, _
                System.Windows.Forms.MessageBoxIcon.Exclamation)
                Return False
            End If

            Dim val_str As String = CardId
            Dim temp_value As Byte
            Dim i As Integer

            ' Each pair i covers characters 2i and 2i+1, so for a 16-character Felica ID the loop
            ' runs i = 0 to 7. AllowHexSpecifier accepts upper- and lowercase hex digits but no
            ' sign, prefix or spaces, so a pair such as 0x or G1 fails.
            For i = 0 To (val_str.Length \ 2 - 1)
                If Byte.TryParse(val_str.Substring((i * 2), 1) & val_str.Substring((i * 2) + 1, 1), Globalization.NumberStyles.AllowHexSpecifier, Nothing, temp_value) = False Then
                    System.Windows.Forms.MessageBox.Show( _
                    CResourceUtility.getResource("ValidateError_HexFormat"), _
                    System.Windows.Forms.Application.ProductName, _
                    System.Windows.Forms.MessageBoxButtons.OK, _
                    System.Windows.Forms.MessageBoxIcon.Exclamation)
                    Return False
                End If
            Next

        End If

        '============================= v3.0対応 End  =============================

        Return True

    End Function


#End Region

#Region " 共通 "

    ''' <summary>
    ''' Mirrors the chkCardId length rules as a typing limit. Multiple leaves MaxLength as it was,
    ''' and Android shares 32 with MifarePid even though Android also accepts 16. It reads the field
    ''' directly, so CardType must be set before the form loads.
    ''' </summary>
    Private Sub SetCardIdMaxLength()
        Select Case myCardType
            Case "Felica"
                txtCardId.MaxLength = 16
            Case "Mifare"
                txtCardId.MaxLength = 8
            Case "FcfGeneral", "FcfCampus", "Ssfc"
                txtCardId.MaxLength = 544
            Case "Multiple"
            Case "Android", "MifarePid"
                txtCardId.MaxLength = 32
            Case "ExtraCardType_117"
                txtCardId.MaxLength = 256
            Case Else
                txtCardId.MaxLength = 1024
        End Select
    End Sub

#End Region

End Class


End Namespace
