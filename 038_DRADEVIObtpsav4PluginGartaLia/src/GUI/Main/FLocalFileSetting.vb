' The namespace holds the dialogs asked when a new local file is made. FLocalFileSettingMs2 fills
' two drop-down lists with the names of its enums, and its properties cast the selected row index
' straight back to the enum value. The card dialogs all derive from FLocalFileSettingCard. A
' subclass passes InitFields a list of field names and default texts, and the base class builds
' one labelled text box per name. Each subclass property then reads its box by the position its
' name had in that list, so the order of the names and the property indexes must agree.
Namespace GUI.Main
    ''' <summary>
    ''' Asked when a new local file is made: the device's authentication method and its fax
    ''' options, which a file made without a device cannot read from one.
    ''' </summary>
    Public Class FLocalFileSettingMs2
        Inherits Form

        ''' <summary>
        ''' The members take the implicit values 0 to 13 in declaration order, and
        ''' SelectDeviceAuthMethodType casts the list's row index straight to this type. Inserting
        ''' or reordering a member therefore changes which value each row returns.
        ''' </summary>
        Public Enum DeviceAuthMethodType
            NoSetting
            BiometricAuth101
            BiometricAuth102
            CardAuth
            CardTypeFelica
            CardTypeHID
            CardTypeMifare
            CardTypeMifarePid
            CardTypeLegicPid
            CardTypeSsfc
            CardTypeFcfCampus
            CardTypeFcfGeneral
            CardTypeHIDiClass
            CardTypeFelicaPrivate
        End Enum

        ''' <summary>
        ''' This enum has one member, and SelectSecurityLevelType returns it without reading any
        ''' control.
        ''' </summary>
        Public Enum SecurityLevelType
            NoSetting
        End Enum

        ''' <summary>
        ''' The same index-to-value rule applies here: rows 0, 1 and 2 of cmbSipFax give NoSetting,
        ''' SipFax and IPAddressFax.
        ''' </summary>
        Public Enum SipFaxType
            NoSetting
            SipFax
            IPAddressFax
        End Enum

        Friend WithEvents cmbAuthMethod As New ComboBox
        Friend WithEvents cmbSipFax As New ComboBox
        Friend WithEvents lblAuthMethod As New Label
        Friend WithEvents lblSipFax As New Label
        Friend WithEvents btnOK_Acs As New Button

        Public Sub New(ByVal strHelpFolderPath As String)
            Me.Name = "FLocalFileSettingMs2"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ClientSize = New Size(400, 140)
            lblAuthMethod.Name = "lblAuthMethod"
            lblAuthMethod.SetBounds(12, 15, 150, 20)
            cmbAuthMethod.Name = "cmbAuthMethod"
            cmbAuthMethod.SetBounds(170, 12, 218, 21)
            lblSipFax.Name = "lblSipFax"
            lblSipFax.SetBounds(12, 50, 150, 20)
            cmbSipFax.Name = "cmbSipFax"
            cmbSipFax.SetBounds(170, 47, 218, 21)
            btnOK_Acs.Name = "btnOK_Acs"
            btnOK_Acs.SetBounds(300, 100, 88, 26)
            btnOK_Acs.DialogResult = DialogResult.OK
            ' DropDownList stops the user from typing free text, so the selection can only be one
            ' of the rows added below.
            For Each cmb As ComboBox In New ComboBox() {cmbAuthMethod, cmbSipFax}
                cmb.DropDownStyle = ComboBoxStyle.DropDownList
            Next
            ' Enum.GetNames orders the names by value, which here matches the declaration order,
            ' so row i is the member whose value is i.
            cmbAuthMethod.Items.AddRange(CType([Enum].GetNames(GetType(DeviceAuthMethodType)), Object()))
            cmbSipFax.Items.AddRange(CType([Enum].GetNames(GetType(SipFaxType)), Object()))
            ' Row 0 is NoSetting in both lists, so pressing OK without a choice returns NoSetting
            ' for both.
            cmbAuthMethod.SelectedIndex = 0
            cmbSipFax.SelectedIndex = 0
            Me.Controls.AddRange(New Control() {lblAuthMethod, cmbAuthMethod, lblSipFax, cmbSipFax, btnOK_Acs})
            Me.AcceptButton = btnOK_Acs
            Library.CFormUtility.SetControlStyle(Me, Nothing)
        End Sub

        Public ReadOnly Property SelectDeviceAuthMethodType() As DeviceAuthMethodType
            Get
                ' CType does not range-check an Integer cast to an enum; the result is right only
                ' because the rows were filled from this same enum.
                Return CType(cmbAuthMethod.SelectedIndex, DeviceAuthMethodType)
            End Get
        End Property

        Public ReadOnly Property SelectSecurityLevelType() As SecurityLevelType
            Get
                Return SecurityLevelType.NoSetting
            End Get
        End Property

        Public ReadOnly Property SelectSipFaxType() As SipFaxType
            Get
                Return CType(cmbSipFax.SelectedIndex, SipFaxType)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Base of the dialogs that ask for a card type's settings: labelled text boxes and OK.
    ''' </summary>
    Public Class FLocalFileSettingCard
        Inherits Form

        ''' <summary>
        ''' The list holds one text box per field name, in the order the names were given to
        ''' InitFields; FieldText reads it by that position.
        ''' </summary>
        Private myTextBoxes As New List(Of TextBox)

        ''' <summary>
        ''' The names and defaults arrays run in parallel: defaults(i) fills the box for names(i).
        ''' If defaults is shorter than names, the loop throws when it reaches the missing entry.
        ''' </summary>
        Protected Sub InitFields(ByVal strFormName As String, ByVal names() As String, ByVal defaults() As String)
            Me.Name = strFormName
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            ' Each field adds 35 pixels of height. The four MIFARE fields give 60 + 4 × 35 = 200,
            ' and the single iCLASS field gives 95.
            Me.ClientSize = New Size(400, 60 + names.Length * 35)
            For i As Integer = 0 To names.Length - 1
                Dim lbl As New Label
                lbl.Name = "lbl" & names(i)
                lbl.SetBounds(12, 15 + i * 35, 150, 20)
                Dim txt As New TextBox
                txt.Name = "txt" & names(i)
                ' Each text box sits 3 pixels above its label, so the boxes start at 12, 47, 82
                ' and 117 for rows 0 to 3.
                txt.SetBounds(170, 12 + i * 35, 218, 21)
                txt.Text = defaults(i)
                myTextBoxes.Add(txt)
                Me.Controls.Add(lbl)
                Me.Controls.Add(txt)
            Next
            Dim btnOK As New Button
            btnOK.Name = "btnOK_Acs"
            ' OK is placed 36 pixels above the bottom edge. For a height of 200 that puts it at
            ' 164, below the last box, which ends at 117 + 21 = 138.
            btnOK.SetBounds(300, Me.ClientSize.Height - 36, 88, 26)
            btnOK.DialogResult = DialogResult.OK
            Me.Controls.Add(btnOK)
            Me.AcceptButton = btnOK
            Library.CFormUtility.SetControlStyle(Me, Nothing)
        End Sub

        ''' <summary>
        ''' The index is the field's position in the names array; an index with no text box makes
        ''' the list indexer throw.
        ''' </summary>
        Protected Function FieldText(ByVal index As Integer) As String
            Return myTextBoxes(index).Text
        End Function
    End Class

    ''' <summary>The keys, key number and block number of MIFARE cards read by PID.</summary>
    Public Class FLocalFileSettingMifarePID
        Inherits FLocalFileSettingCard

        Public Sub New(ByVal strHelpFolderPath As String)
            ' The property indexes follow this order: MifareKey1 is 0, MifareKey2 is 1, KeyNo is 2
            ' (default "1") and BlockNo is 3 (default "0"). All of them return the typed text
            ' without parsing it.
            InitFields("FLocalFileSettingMifarePID", New String() {"MifareKey1", "MifareKey2", "KeyNo", "BlockNo"}, New String() {"", "", "1", "0"})
        End Sub

        Public ReadOnly Property MifareKey1() As String
            Get
                Return FieldText(0)
            End Get
        End Property

        Public ReadOnly Property MifareKey2() As String
            Get
                Return FieldText(1)
            End Get
        End Property

        Public ReadOnly Property KeyNo() As String
            Get
                Return FieldText(2)
            End Get
        End Property

        Public ReadOnly Property BlockNo() As String
            Get
                Return FieldText(3)
            End Get
        End Property
    End Class

    ''' <summary>The ID length of HID iCLASS cards.</summary>
    Public Class FLocalFileSettingHidIClass
        Inherits FLocalFileSettingCard

        Public Sub New(ByVal strHelpFolderPath As String)
            InitFields("FLocalFileSettingHidIClass", New String() {"IdLength"}, New String() {""})
        End Sub

        Public ReadOnly Property IdLength() As String
            Get
                Return FieldText(0)
            End Get
        End Property
    End Class

    ''' <summary>The ID stamp and PID length of LEGIC cards read by PID.</summary>
    Public Class FLocalFileSettingLegicPID
        Inherits FLocalFileSettingCard

        Public Sub New(ByVal strHelpFolderPath As String)
            ' IdStamp reads box 0 and PidLength reads box 1; both start empty.
            InitFields("FLocalFileSettingLegicPID", New String() {"IdStamp", "PidLength"}, New String() {"", ""})
        End Sub

        Public ReadOnly Property IdStamp() As String
            Get
                Return FieldText(0)
            End Get
        End Property

        Public ReadOnly Property PidLength() As String
            Get
                Return FieldText(1)
            End Get
        End Property
    End Class
End Namespace
