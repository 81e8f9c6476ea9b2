' A modal dialog base that edits one or more address-book entries at once, with each subclass
' supplying only the dotted property paths of its send mode's destination fields. The constructor
' turns those paths into labelled text boxes. Load fills every box with the value the entries
' share, and the OK handler writes back only what was typed or shared, walking each path by
' reflection. The entries in EditAbbrList are changed in place, so Cancel leaves them untouched,
' and OK also stores the sync choice in IsSync.
Imports System.Reflection
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address

Namespace Wizard.abbr.editor
    ''' <summary>
    ''' The address-book editor of the bulk address wizard: the entries chosen (one speed dial on
    ''' several devices) with their name, search key, often-used mark, synchronisation and the
    ''' destination fields of their send mode, which each FAbbrEdit* names. A field the entries
    ''' hold alike shows their value; one they differ in shows empty and keeps each entry's own
    ''' value unless a value is typed.
    ''' </summary>
    Public MustInherit Class FAbbrEdit
        Inherits Form
        Implements IAbbrEdit

        ''' <summary>One destination field: its label's and its text box's names, and the entry's value it edits.</summary>
        Protected Structure CField
            Public LabelName As String
            Public TextName As String
            ''' <summary>
            ''' Dotted property chain from a CAbbr down to the value edited, walked one name at a
            ''' time by getValue and setValue; each name must be a public property of the object
            ''' reached so far.
            ''' </summary>
            Public Path As String
            Public Sub New(ByVal labelName As String, ByVal textName As String, ByVal path As String)
                Me.LabelName = labelName
                Me.TextName = textName
                Me.Path = path
            End Sub
        End Structure

        ''' <summary>The destination fields of the editor's send mode.</summary>
        Protected MustOverride ReadOnly Property Fields() As CField()

        Friend WithEvents txtAbbrName As New TextBox
        Friend WithEvents cmbSearchKey As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents chkWellUse_Acs As New CheckBox With {.ThreeState = True}
        Friend WithEvents chkSync As New CheckBox
        Friend WithEvents btnOK As New Button
        Friend WithEvents btnCancel As New Button
        Friend WithEvents ToolTip1 As New ToolTip
        ''' <summary>
        ''' One box per Fields entry, in the same order: the box at index i edits Fields(i).Path, so
        ''' Fields must give the same count and order on every call.
        ''' </summary>
        Private m_FieldBoxes As New List(Of TextBox)
        Private m_Validator As DataCheck.CValidator

        ''' <summary>
        ''' When True, Load forces the sync mark on and disables its check box.
        ''' </summary>
        Public Property IsAppendMode() As Boolean Implements IAbbrEdit.IsAppendMode
        ''' <summary>
        ''' In: the sync mark Load shows when not appending. Out: the check box's state, written
        ''' only when OK is accepted.
        ''' </summary>
        Public Property IsSync() As Boolean Implements IAbbrEdit.IsSync
        ''' <summary>
        ''' The entries are changed in place; with exactly one entry a name is required, while with
        ''' several an empty name keeps each entry's own.
        ''' </summary>
        Public Property EditAbbrList() As CAbbrCollection Implements IAbbrEdit.EditAbbrList
        Public Property OriginalAbbrList() As CAbbrCollection Implements IAbbrEdit.OriginalAbbrList
        Public Property IsMarketAreaJapan() As Boolean Implements IAbbrEdit.IsMarketAreaJapan
        Public Property HelpNamespace() As String Implements IAbbrEdit.HelpNamespace
        Public Property DeviceManagementInfoCollection() As CDeviceManagementInfoCollection Implements IAbbrEdit.DeviceManagementInfoCollection
        Public Property IsOpenAPIV5() As Boolean Implements IAbbrEdit.IsOpenAPIV5
        Public Property IsOpenAPIV4andCitrine() As Boolean Implements IAbbrEdit.IsOpenAPIV4andCitrine
        Public Property IsOpenAPIV3() As Boolean Implements IAbbrEdit.IsOpenAPIV3
        Public Property IsPKIDevice() As Boolean Implements IAbbrEdit.IsPKIDevice

        Public Sub SetValidateObject(ByVal oValidator As DataCheck.CValidator) Implements IAbbrEdit.SetValidateObject
            m_Validator = oValidator
        End Sub

        ''' <summary>Lays the rows out: name, search key, the mode's fields, the two marks, OK and Cancel.</summary>
        Protected Sub New()
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            Dim rows As New List(Of KeyValuePair(Of String, Control))
            rows.Add(New KeyValuePair(Of String, Control)("lblAbbrName_Acs", txtAbbrName))
            rows.Add(New KeyValuePair(Of String, Control)("lblSearchKey_Acs", cmbSearchKey))
            ' Fields is read here inside the base constructor, before a subclass's own constructor
            ' body has run; each override below builds its array from constants only, which is why
            ' it can answer this early.
            For Each field As CField In Fields
                Dim box As New TextBox With {.Name = field.TextName}
                m_FieldBoxes.Add(box)
                rows.Add(New KeyValuePair(Of String, Control)(field.LabelName, box))
            Next
            ' Each row sits 30 pixels below the last, starting at 12: FAbbrEditFtp has name,
            ' search key and five fields, so seven rows end at top = 12 + 7 × 30 = 222. The marks
            ' then sit at 222 and 248, the buttons at 282, and the client area is 318 high.
            Dim top As Integer = 12
            For Each row As KeyValuePair(Of String, Control) In rows
                ' The label gets only the row's label name and a place; no text is given to it
                ' here.
                Controls.Add(New Label With {.Name = row.Key, .Location = New Point(12, top + 3), .Size = New Size(150, 20)})
                row.Value.Location = New Point(170, top)
                row.Value.Size = New Size(240, 22)
                Controls.Add(row.Value)
                top += 30
            Next
            txtAbbrName.Name = "txtAbbrName"
            cmbSearchKey.Name = "cmbSearchKey"
            chkWellUse_Acs.Name = "chkWellUse_Acs"
            chkWellUse_Acs.Location = New Point(170, top)
            chkWellUse_Acs.Size = New Size(240, 22)
            chkSync.Name = "chkSync"
            chkSync.Location = New Point(170, top + 26)
            chkSync.Size = New Size(240, 22)
            btnOK.Name = "btnOK"
            btnOK.Location = New Point(250, top + 60)
            btnCancel.Name = "btnCancel"
            btnCancel.Location = New Point(335, top + 60)
            ' Cancel closes the modal dialog through its DialogResult alone, with no handler, so
            ' no entry is touched; OK has no DialogResult and sets the result in its click handler
            ' instead.
            btnCancel.DialogResult = DialogResult.Cancel
            Controls.AddRange(New Control() {chkWellUse_Acs, chkSync, btnOK, btnCancel})
            AcceptButton = btnOK
            CancelButton = btnCancel
            ClientSize = New Size(425, top + 96)
        End Sub

        Private Sub FAbbrEdit_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            common.CUtil.InitFormStyle(Me)
            Resource.CResourceUtility.SetResource(Me, ToolTip1)
            ' The search-key list is filled before SelectedValue is set below, so the shared key
            ' can match one of its items.
            CAbbrUtility.SetSearchKeyDataSource(cmbSearchKey, IsMarketAreaJapan)
            txtAbbrName.Text = commonValue(Function(abbr) abbr.Name)
            Dim searchKey As String = commonValue(Function(abbr) abbr.SearchKey)
            ' An empty shared key (entries differ, or all are empty) clears the selection, so
            ' SelectedValue is Nothing and OK leaves every entry's key as it was.
            If searchKey.Length > 0 Then cmbSearchKey.SelectedValue = searchKey Else cmbSearchKey.SelectedIndex = -1
            ' CStr of a Boolean gives "True" or "False"; an empty result means the entries differ,
            ' for example one marked True and one False, and the box then shows Indeterminate.
            Dim wellUse As String = commonValue(Function(abbr) CStr(abbr.IsWellUse))
            chkWellUse_Acs.CheckState = If(wellUse.Length = 0, CheckState.Indeterminate, If(CBool(wellUse), CheckState.Checked, CheckState.Unchecked))
            For index As Integer = 0 To Fields.Length - 1
                Dim path As String = Fields(index).Path
                ' The value each path reads is turned into text with CStr and compared across all
                ' entries; the box at index gets the result for Fields(index).
                m_FieldBoxes(index).Text = commonValue(Function(abbr) CStr(getValue(abbr, path)))
            Next
            ' A new entry goes to every device: it is synced.
            chkSync.Checked = IsSync OrElse IsAppendMode
            ' When not appending, the box is enabled and shows the caller's IsSync.
            chkSync.Enabled = Not IsAppendMode
        End Sub

        ''' <summary>The value all entries hold alike, "" where they differ.</summary>
        Private Function commonValue(ByVal valueOf As Func(Of CAbbr, String)) As String
            ' Each item of EditAbbrList is cast to CAbbr before valueOf reads it;
            ' common.CUtil.CommonValue does the comparing across the list.
            Return common.CUtil.CommonValue(EditAbbrList, Function(abbr) valueOf(DirectCast(abbr, CAbbr)))
        End Function

        ''' <summary>
        ''' Follows the dotted path one property at a time by reflection, for example
        ''' SendConfiguration, then AddressInfo, FaxMode and PhoneNumber; a Nothing met part-way
        ''' returns Nothing instead of reading further.
        ''' </summary>
        Private Shared Function getValue(ByVal target As Object, ByVal path As String) As Object
            For Each name As String In path.Split("."c)
                If target Is Nothing Then Return Nothing
                target = target.GetType().GetProperty(name).GetValue(target, Nothing)
            Next
            Return target
        End Function

        ''' <summary>
        ''' Walks to the object that owns the last name, then sets that property to the text as a
        ''' String; unlike getValue it does not stop on Nothing, so every object on the way must
        ''' exist.
        ''' </summary>
        Private Shared Sub setValue(ByVal target As Object, ByVal path As String, ByVal value As String)
            Dim names As String() = path.Split("."c)
            For index As Integer = 0 To names.Length - 2
                target = target.GetType().GetProperty(names(index)).GetValue(target, Nothing)
            Next
            target.GetType().GetProperty(names(names.Length - 1)).SetValue(target, value, Nothing)
        End Sub

        ''' <summary>
        ''' Writes what is set to every entry: a name, search key and destination field typed or held
        ''' alike, the often-used mark where it is not mixed. A name is needed.
        ''' </summary>
        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' The name is required only when exactly one entry is edited. The check runs before
            ' any entry is written, so a rejected OK changes nothing.
            If EditAbbrList.Count = 1 AndAlso txtAbbrName.Text.Length = 0 Then
                MessageBox.Show(Me, Resource.CResourceUtility.getResource("ValidateError_Necessary"), Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' None keeps the modal dialog open after the message.
                DialogResult = DialogResult.None
                Return
            End If
            For Each abbr As CAbbr In EditAbbrList
                ' An empty box never clears a value: for the name and each field only typed or
                ' shared text is written, so no field can be emptied through this dialog.
                If txtAbbrName.Text.Length > 0 Then abbr.Name = txtAbbrName.Text
                If cmbSearchKey.SelectedValue IsNot Nothing Then abbr.SearchKey = cmbSearchKey.SelectedValue.ToString
                ' Writing is skipped while the three-state box stays Indeterminate; once the user
                ' sets it Checked or Unchecked, every entry gets that mark.
                If chkWellUse_Acs.CheckState <> CheckState.Indeterminate Then abbr.IsWellUse = chkWellUse_Acs.Checked
                For index As Integer = 0 To Fields.Length - 1
                    ' The index pairs each box with the same Fields entry; in FAbbrEditFtp, for
                    ' example, box 2 writes FtpServerMode.PortNo on every entry.
                    If m_FieldBoxes(index).Text.Length > 0 Then setValue(abbr, Fields(index).Path, m_FieldBoxes(index).Text)
                Next
            Next
            ' Stored only on an accepted OK; Cancel leaves IsSync at the value given.
            IsSync = chkSync.Checked
            DialogResult = DialogResult.OK
        End Sub

    End Class

    Public Class FAbbrEditMail
        Inherits FAbbrEdit
        Protected Overrides ReadOnly Property Fields() As CField()
            Get
                Return New CField() {New CField("lblMailAddress_Acs", "txtMailAddress", "SendConfiguration.AddressInfo.EmailMode.ToInfo")}
            End Get
        End Property
    End Class

    Public Class FAbbrEditFax
        Inherits FAbbrEdit
        Protected Overrides ReadOnly Property Fields() As CField()
            Get
                Return New CField() {New CField("lblFaxNumber_Acs", "txtFaxNumber", "SendConfiguration.AddressInfo.FaxMode.PhoneNumber")}
            End Get
        End Property
    End Class

    Public Class FAbbrEditIfax
        Inherits FAbbrEdit
        Protected Overrides ReadOnly Property Fields() As CField()
            Get
                Return New CField() {New CField("lblIFaxAddress_Acs", "txtIfaxAddress", "SendConfiguration.AddressInfo.IfaxMode.ToInfo")}
            End Get
        End Property
    End Class

    Public Class FAbbrEditSipFax
        Inherits FAbbrEdit
        Protected Overrides ReadOnly Property Fields() As CField()
            Get
                ' Reuses the fax editor's label and box names; only the path differs, pointing at
                ' SipFaxMode.
                Return New CField() {New CField("lblFaxNumber_Acs", "txtFaxNumber", "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber")}
            End Get
        End Property
    End Class

    Public Class FAbbrEditIpAddressFax
        Inherits FAbbrEdit
        Protected Overrides ReadOnly Property Fields() As CField()
            Get
                ' Host first, then port: the box order on the form follows this array.
                Return New CField() {New CField("lblIpAddress_Acs", "txtIpAddress", "SendConfiguration.AddressInfo.IPAddressFaxMode.Host"), _
                                     New CField("lblPort_Acs", "txtPort", "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo")}
            End Get
        End Property
    End Class

    Public Class FAbbrEditIPFaxT38
        Inherits FAbbrEdit
        Protected Overrides ReadOnly Property Fields() As CField()
            Get
                ' The path here is five names deep, with DirectMethod between IPFaxT38 and the
                ' value.
                Return New CField() {New CField("lblIpAddress_Acs", "txtIpAddress", "SendConfiguration.AddressInfo.IPFaxT38.DirectMethod.IPAddressURI"), _
                                     New CField("lblPort_Acs", "txtPort", "SendConfiguration.AddressInfo.IPFaxT38.DirectMethod.PortNumber")}
            End Get
        End Property
    End Class

    Public Class FAbbrEditFtp
        Inherits FAbbrEdit
        Protected Overrides ReadOnly Property Fields() As CField()
            Get
                ' Five rows in the order host, folder, port, user and password, each written back
                ' as text.
                Return New CField() {New CField("lblHostAddress_Acs", "txtHostAddress", "SendConfiguration.AddressInfo.FtpServerMode.Address"), _
                                     New CField("lblPath_Acs", "txtPath", "SendConfiguration.AddressInfo.FtpServerMode.Folder"), _
                                     New CField("lblPort_Acs", "txtPort", "SendConfiguration.AddressInfo.FtpServerMode.PortNo"), _
                                     New CField("lblUserID_Acs", "txtUserID", "SendConfiguration.AddressInfo.FtpServerMode.User"), _
                                     New CField("lblPassword_Acs", "txtPassword", "SendConfiguration.AddressInfo.FtpServerMode.Password")}
            End Get
        End Property
    End Class

    Public Class FAbbrEditSmb
        Inherits FAbbrEdit
        Protected Overrides ReadOnly Property Fields() As CField()
            Get
                ' The same rows as the FTP editor, without the port.
                Return New CField() {New CField("lblHostAddress_Acs", "txtHostAddress", "SendConfiguration.AddressInfo.SmbMode.Host"), _
                                     New CField("lblPath_Acs", "txtPath", "SendConfiguration.AddressInfo.SmbMode.Folder"), _
                                     New CField("lblUserID_Acs", "txtUserID", "SendConfiguration.AddressInfo.SmbMode.User"), _
                                     New CField("lblPassword_Acs", "txtPassword", "SendConfiguration.AddressInfo.SmbMode.Password")}
            End Get
        End Property
    End Class

    Public Class FAbbrEditWebDav
        Inherits FAbbrEdit
        Protected Overrides ReadOnly Property Fields() As CField()
            Get
                Return New CField() {New CField("lblHostAddress_Acs", "txtHostAddress", "SendConfiguration.AddressInfo.WebDavMode.Address"), _
                                     New CField("lblPath_Acs", "txtPath", "SendConfiguration.AddressInfo.WebDavMode.Folder"), _
                                     New CField("lblPort_Acs", "txtPort", "SendConfiguration.AddressInfo.WebDavMode.PortNo"), _
                                     New CField("lblUserID_Acs", "txtUserID", "SendConfiguration.AddressInfo.WebDavMode.User"), _
                                     New CField("lblPassword_Acs", "txtPassword", "SendConfiguration.AddressInfo.WebDavMode.Password")}
            End Get
        End Property
    End Class

    Public Class FAbbrEditBox
        Inherits FAbbrEdit
        Protected Overrides ReadOnly Property Fields() As CField()
            Get
                ' A single field, the box ID under BoxMode.
                Return New CField() {New CField("lblBoxName_Acs", "txtBoxName", "SendConfiguration.AddressInfo.BoxMode.BoxID")}
            End Get
        End Property
    End Class
End Namespace
