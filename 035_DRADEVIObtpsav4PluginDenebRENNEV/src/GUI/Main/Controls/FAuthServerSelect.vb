' Dialog for choosing one external authentication server from a list; it reports the choice
' through SelectedServerIndex and SelectedAuthServerName. Before showing the dialog, the caller
' sets AuthServerList and TargerIp. On Load, updateDisplay fills the combo box with an
' "Index:ServerName" item for each registered entry. It preselects the first entry whose domain or
' address resolves through DNS to TargerIp. On OK, the number before the colon is matched back to
' a list entry, and if that server does not resolve to the target IP, the user is warned and may
' cancel back to the combo box.
Imports System.Windows.Forms
Imports System.Net

Namespace GUI.Main.Controls
Public Class FAuthServerSelect
    Dim myAuthServerList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfoList
    ''' <summary>
    ''' Stays -1, and the name stays empty, when OK is pressed with no item selected.
    ''' </summary>
    Dim mySelectedAuthServerIndex As Integer = -1
    Dim mySelectedAuthServerName As String = ""
    ''' <summary>
    ''' Compared with DNS results in chkValid. If it is never set, no address equals it, so every
    ''' server counts as not matching.
    ''' </summary>
    Dim myTargerIp As System.Net.IPAddress = Nothing
    Dim myParameterInfo As CParameterInfo

    ''' <summary>
    ''' 選択された外部サーバーのインデックス(このインデックスはDataObjectsのAuthenticationServerInfoのサーバー名の最初の番号と対応する。この番号は、MakeServerListの時に、サーバー名の頭に「番号:」と入っている部分)
    ''' </summary>
    Public ReadOnly Property SelectedServerIndex() As Integer
        Get
            Return mySelectedAuthServerIndex
        End Get
    End Property

    ''' <summary>
    ''' 選択された外部サーバーの名称
    ''' </summary>
    Public ReadOnly Property SelectedAuthServerName() As String
        Get
            Return mySelectedAuthServerName
        End Get
    End Property

    ''' <summary>
    ''' 比較するデバイスのIPアドレス
    ''' </summary>
    Public WriteOnly Property TargerIp() As System.Net.IPAddress
        Set(ByVal value As System.Net.IPAddress)
            myTargerIp = value
        End Set
    End Property

    ''' <summary>
    '''  外部サーバー情報リストを取得または設定します。
    ''' </summary>
    Public Property AuthServerList() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfoList
        Get
            Return myAuthServerList
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfoList)
            ' A new list object is built each time, so setting Nothing leaves an empty list rather
            ' than Nothing, and updateDisplay then shows nothing.
            myAuthServerList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfoList

            If value IsNot Nothing Then
                ' Every entry of value is copied. For example, with 10 entries, indexes 0 to 9
                ' are copied.
                For index As Integer = 0 To value.Count - 1
                    myAuthServerList.Add(value.Item(index))
                Next
            End If
        End Set
    End Property

    ''' <summary>
    ''' 外部サーバーのアドレスを名前解決して、デバイスのIPアドレスと一致するかをチェックする
    ''' </summary>
    ''' <param name="oServer">外部サーバー設定情報</param>
    Private Function chkValid(ByVal oServer As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo) As Boolean
        Try
            If (oServer Is Nothing) AndAlso (oServer.IsEntry = False) Then Return False
            Dim Entry As System.Net.IPHostEntry = Nothing
            ' ServerType chooses which name is resolved: the Active Directory domain, the NTLM
            ' domain for both Ntlm and Ntlmv2, or the LDAP server address. Any other type returns
            ' False without a lookup.
            Select Case oServer.ServerType
                Case "ActiveDirectory"
                    ' Dns.GetHostEntry waits on a DNS lookup and throws on failure. The Catch
                    ' below turns that into False, so a name that cannot be resolved reads as a
                    ' mismatch.
                    Entry = System.Net.Dns.GetHostEntry(oServer.ActiveDirectoryInfo.ActiveDirectoryDomain)
                Case "Ntlm", "Ntlmv2"
                    Entry = System.Net.Dns.GetHostEntry(oServer.NtlmInfo.NtlmDomain)
                Case "Ldap"
                    Entry = System.Net.Dns.GetHostEntry(oServer.LdapServerInfo.ServerAddress)
                Case Else
                    Return False
            End Select
            If (Entry IsNot Nothing) OrElse (Entry.AddressList.Length > 0) Then
                ' A match on any single resolved address is enough; for example, a host that
                ' resolves to two addresses matches if either one equals the device IP.
                For index As Integer = 0 To Entry.AddressList.Length - 1
                    If Entry.AddressList(index).Equals(myTargerIp) Then
                        Return True
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function

    Public Sub New(ByVal _ParameterInfo As CParameterInfo)
        'デザイナー サポートに必要です。
        InitializeComponent()
        ' Runs after InitializeComponent because it configures controls that InitializeComponent
        ' creates.
        myInit(_ParameterInfo)
    End Sub
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo)
        myParameterInfo = _ParameterInfo

        '******************************************************************
        ' フォームの初期設定 
        '******************************************************************
        Library.CFormUtility.SetFormStyle(Me, Library.CFormUtility.FormSizeType.Size_400_180, Me.btnOK, Me.btnCancel, Nothing, Me.ToolTip1, Me.HelpProvider1, myParameterInfo.HelpFolderPath, True, False, True)
        ' The help file is looked up under the configured help folder, so opening help depends on
        ' HelpFolderPath being set in the parameter info.
        HelpProvider1.HelpNamespace = System.IO.Path.Combine(myParameterInfo.HelpFolderPath, "AdminToolHelp.chm")
        '******************************************************************

        '******************************************************************
        ' コンポーネントの初期設定 
        '******************************************************************
        '' 選択値リスト(コンボボックスアイテム）の作成
        UserComponent.CComboBox.InitControl(Nothing _
                                            , Me.cmbAuthServerList _
                                            , Me.Label1 _
                                            , Me.ToolTip1)

        ' Appends a colon only when one is missing; for example, "Server" becomes "Server:" and
        ' "Server:" stays as it is.
        If Me.Label1.Text.EndsWith(":") = False Then
            Me.Label1.Text = Me.Label1.Text & ":"
        End If

        '******************************************************************

    End Sub

    ''' <summary>
    ''' 表示/選択更新
    ''' </summary>
    Private Sub updateDisplay()

        If (myAuthServerList Is Nothing) OrElse (myAuthServerList.Count = 0) Then
            Return
        End If

        Dim targetString As String = ""
        Dim chfFlg As Boolean = False

        ' Entries whose IsEntry is False are not shown at all, so they can never be selected.
        For index As Integer = 0 To myAuthServerList.Count - 1
            If myAuthServerList(index).IsEntry = True Then
                Me.cmbAuthServerList.Items.Add(myAuthServerList(index).Index & ":" & myAuthServerList(index).ServerName)

                ' Once one entry matches, chfFlg stops further DNS lookups. If entries 1 and 3
                ' both match, "1:..." is preselected and entry 3 is only added to the list.
                If chfFlg = False Then
                    chfFlg = Me.chkValid(myAuthServerList(index))
                    If chfFlg = True Then
                        targetString = myAuthServerList(index).Index & ":" & myAuthServerList(index).ServerName
                    End If
                End If

            End If
        Next

        If (targetString IsNot Nothing AndAlso targetString.Length > 0) Then
            ' Tries SelectedValue first; if that leaves no selection, the item is selected by its
            ' display string instead.
            Me.cmbAuthServerList.SelectedValue = targetString

            If Me.cmbAuthServerList.SelectedValue Is Nothing Then
                Me.cmbAuthServerList.SelectedItem = targetString
            End If
        End If
    End Sub

    ''' <summary>
    ''' OKボタンが押された時
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim selectString As String = Nothing
        If Me.cmbAuthServerList.SelectedItem IsNot Nothing Then
            selectString = Me.cmbAuthServerList.SelectedItem.ToString
        End If
        Dim iterationIndex As Integer = -1
        Dim indexOfMyAuthServerList As Integer = -1
        ' The text before the first colon is taken as the index; for example, "3:ServerA" gives
        ' "3", and only a numeric prefix leads to searching the list for the entry with that
        ' Index.
        If (selectString IsNot Nothing AndAlso selectString.Length > 0) Then
            If Integer.TryParse(selectString.Split(CType(":", Char))(0), iterationIndex) = True Then
                For fs As Integer = 0 To myAuthServerList.Count - 1
                    If myAuthServerList(fs).Index.Equals(selectString.Split(CType(":", Char))(0)) Then
                        indexOfMyAuthServerList = fs
                        Exit For
                    End If
                Next
            End If

            ' When the server does not resolve to the target device, the user is warned. Cancel
            ' puts focus back on the combo box and returns without setting DialogResult, so the
            ' dialog stays open.
            If Me.chkValid(myAuthServerList(indexOfMyAuthServerList)) = False Then
                If MsgBox(Library.CResource.GetResource("Message_Warning_DifAuthServer", "", ""), CType(MsgBoxStyle.OkCancel + MsgBoxStyle.Information, MsgBoxStyle), myParameterInfo.MessageBoxTitle) = MsgBoxResult.Cancel Then
                    Me.cmbAuthServerList.Focus()
                    Return
                Else
                    ' OK on the warning accepts the mismatched server and stores it just as a
                    ' matching one would be.
                    mySelectedAuthServerIndex = CType(myAuthServerList.Item(indexOfMyAuthServerList).Index, Integer)
                    mySelectedAuthServerName = CType(myAuthServerList.Item(indexOfMyAuthServerList).ServerName, String)
                End If
            Else
                mySelectedAuthServerIndex = CType(myAuthServerList.Item(indexOfMyAuthServerList).Index, Integer)
                mySelectedAuthServerName = CType(myAuthServerList.Item(indexOfMyAuthServerList).ServerName, String)
            End If
        End If
        ' Setting DialogResult closes the modal dialog and returns OK to ShowDialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub FAuthServerSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Fills the list only at Load, so AuthServerList and TargerIp must be set before the
        ' dialog is shown.
        updateDisplay()
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Library.CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub

End Class
End Namespace
