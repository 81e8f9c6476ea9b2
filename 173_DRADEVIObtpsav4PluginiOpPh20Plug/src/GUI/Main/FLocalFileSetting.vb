' Plug-in 174 compiles this file too, with IT5PH33PLUGIN defined (its further card types).
Namespace GUI.Main
    ''' <summary>
    ''' Asked when a new local file is made: the device's authentication method and its fax
    ''' options, which a file made without a device cannot read from one.
    ''' </summary>
    Public Class FLocalFileSettingMs2
        Inherits Form

        ''' <summary>
        ''' The dialog fills cmbAuthMethod from Enum.GetNames, which lists names in order of value,
        ''' and SelectDeviceAuthMethodType casts the chosen index straight back to this type. So
        ''' every member must keep its implicit value, counted from 0 in declaration order. Giving a
        ''' member an explicit value, or putting one in a place that breaks that order, would make
        ''' the shown item and the returned value differ.
        ''' </summary>
        Public Enum DeviceAuthMethodType
            NoSetting
            BiometricAuth
            CardAuth
            CardTypeFelica
            CardTypeHID
            CardTypeMifare
            CardTypeMifarePid
            CardTypeLegicPid
            CardTypeSsfc
            CardTypeFcfCampus
            CardTypeFcfGeneral
            ' The two vein readers plug-in 037 tells apart (AU-101, AU-102).
            BiometricAuth101
            ''' <summary>
            ''' When neither symbol is defined, this is the last member, with value 12, and the
            ''' combo box holds 13 items (indices 0 to 12).
            ''' </summary>
            BiometricAuth102
#If IT5PH33PLUGIN OrElse PELMEDOR Then
            ' The card types plug-ins 174 and 170 name besides: HID iClass, FeliCa Private, Android, several
            ' types, and the extra card types 100 to 255 that a loadable driver adds.
            CardTypeHIDiClass
            CardTypeFelicaPrivate
            CardTypeAndroid
            CardTypeMultiple
            ''' <summary>
            ''' The number in the name is not the member's value: with implicit numbering this
            ''' member is 17, four after CardTypeHIDiClass.
            ''' </summary>
            CardTypeExtraCardType_100
            CardTypeExtraCardType_101
            CardTypeExtraCardType_102
            CardTypeExtraCardType_103
            CardTypeExtraCardType_104
            CardTypeExtraCardType_105
            CardTypeExtraCardType_106
            CardTypeExtraCardType_107
            CardTypeExtraCardType_108
            CardTypeExtraCardType_109
            CardTypeExtraCardType_110
            CardTypeExtraCardType_111
            CardTypeExtraCardType_112
            CardTypeExtraCardType_113
            CardTypeExtraCardType_114
            CardTypeExtraCardType_115
            CardTypeExtraCardType_116
            ''' <summary>
            ''' _116_Indala and _117_Text are members of their own, so each one pushes every later
            ''' value up by one. For example, _116 is 33, _116_Indala is 34, _117 is 35, _118 is 37,
            ''' and _255 ends at 174.
            ''' </summary>
            CardTypeExtraCardType_116_Indala
            CardTypeExtraCardType_117
            CardTypeExtraCardType_117_Text
            CardTypeExtraCardType_118
            CardTypeExtraCardType_119
            CardTypeExtraCardType_120
            CardTypeExtraCardType_121
            CardTypeExtraCardType_122
            CardTypeExtraCardType_123
            CardTypeExtraCardType_124
            CardTypeExtraCardType_125
            CardTypeExtraCardType_126
            CardTypeExtraCardType_127
            CardTypeExtraCardType_128
            CardTypeExtraCardType_129
            CardTypeExtraCardType_130
            CardTypeExtraCardType_131
            CardTypeExtraCardType_132
            CardTypeExtraCardType_133
            CardTypeExtraCardType_134
            CardTypeExtraCardType_135
            CardTypeExtraCardType_136
            CardTypeExtraCardType_137
            CardTypeExtraCardType_138
            CardTypeExtraCardType_139
            CardTypeExtraCardType_140
            CardTypeExtraCardType_141
            CardTypeExtraCardType_142
            CardTypeExtraCardType_143
            CardTypeExtraCardType_144
            CardTypeExtraCardType_145
            CardTypeExtraCardType_146
            CardTypeExtraCardType_147
            CardTypeExtraCardType_148
            CardTypeExtraCardType_149
            CardTypeExtraCardType_150
            CardTypeExtraCardType_151
            CardTypeExtraCardType_152
            CardTypeExtraCardType_153
            CardTypeExtraCardType_154
            CardTypeExtraCardType_155
            CardTypeExtraCardType_156
            CardTypeExtraCardType_157
            CardTypeExtraCardType_158
            CardTypeExtraCardType_159
            CardTypeExtraCardType_160
            CardTypeExtraCardType_161
            CardTypeExtraCardType_162
            CardTypeExtraCardType_163
            CardTypeExtraCardType_164
            CardTypeExtraCardType_165
            CardTypeExtraCardType_166
            CardTypeExtraCardType_167
            CardTypeExtraCardType_168
            CardTypeExtraCardType_169
            CardTypeExtraCardType_170
            CardTypeExtraCardType_171
            CardTypeExtraCardType_172
            CardTypeExtraCardType_173
            CardTypeExtraCardType_174
            CardTypeExtraCardType_175
            CardTypeExtraCardType_176
            CardTypeExtraCardType_177
            CardTypeExtraCardType_178
            CardTypeExtraCardType_179
            CardTypeExtraCardType_180
            CardTypeExtraCardType_181
            CardTypeExtraCardType_182
            CardTypeExtraCardType_183
            CardTypeExtraCardType_184
            CardTypeExtraCardType_185
            CardTypeExtraCardType_186
            CardTypeExtraCardType_187
            CardTypeExtraCardType_188
            CardTypeExtraCardType_189
            CardTypeExtraCardType_190
            CardTypeExtraCardType_191
            CardTypeExtraCardType_192
            CardTypeExtraCardType_193
            CardTypeExtraCardType_194
            CardTypeExtraCardType_195
            CardTypeExtraCardType_196
            CardTypeExtraCardType_197
            CardTypeExtraCardType_198
            CardTypeExtraCardType_199
            CardTypeExtraCardType_200
            CardTypeExtraCardType_201
            CardTypeExtraCardType_202
            CardTypeExtraCardType_203
            CardTypeExtraCardType_204
            CardTypeExtraCardType_205
            CardTypeExtraCardType_206
            CardTypeExtraCardType_207
            CardTypeExtraCardType_208
            CardTypeExtraCardType_209
            CardTypeExtraCardType_210
            CardTypeExtraCardType_211
            CardTypeExtraCardType_212
            CardTypeExtraCardType_213
            CardTypeExtraCardType_214
            CardTypeExtraCardType_215
            CardTypeExtraCardType_216
            CardTypeExtraCardType_217
            CardTypeExtraCardType_218
            CardTypeExtraCardType_219
            CardTypeExtraCardType_220
            CardTypeExtraCardType_221
            CardTypeExtraCardType_222
            CardTypeExtraCardType_223
            CardTypeExtraCardType_224
            CardTypeExtraCardType_225
            CardTypeExtraCardType_226
            CardTypeExtraCardType_227
            CardTypeExtraCardType_228
            CardTypeExtraCardType_229
            CardTypeExtraCardType_230
            CardTypeExtraCardType_231
            CardTypeExtraCardType_232
            CardTypeExtraCardType_233
            CardTypeExtraCardType_234
            CardTypeExtraCardType_235
            CardTypeExtraCardType_236
            CardTypeExtraCardType_237
            CardTypeExtraCardType_238
            CardTypeExtraCardType_239
            CardTypeExtraCardType_240
            CardTypeExtraCardType_241
            CardTypeExtraCardType_242
            CardTypeExtraCardType_243
            CardTypeExtraCardType_244
            CardTypeExtraCardType_245
            CardTypeExtraCardType_246
            CardTypeExtraCardType_247
            CardTypeExtraCardType_248
            CardTypeExtraCardType_249
            CardTypeExtraCardType_250
            CardTypeExtraCardType_251
            CardTypeExtraCardType_252
            CardTypeExtraCardType_253
            CardTypeExtraCardType_254
            CardTypeExtraCardType_255
#End If
        End Enum

        ''' <summary>
        ''' The dialog has no control for this type. SelectSecurityLevelType returns its single
        ''' member whatever the user picks.
        ''' </summary>
        Public Enum SecurityLevelType
            NoSetting
        End Enum

        ''' <summary>
        ''' The values 0 to 2 match the three items of cmbSipFax in this order, and SelectSipFaxType
        ''' depends on that.
        ''' </summary>
        Public Enum SipFaxType
            NoSetting
            SipFax
            IPAddressFax
        End Enum

        ''' <summary>
        ''' The controls are created here with the field, and the constructor gives them their names
        ''' and places them by hand at fixed pixel bounds.
        ''' </summary>
        Friend WithEvents cmbAuthMethod As New ComboBox
        Friend WithEvents cmbSipFax As New ComboBox
        Friend WithEvents lblAuthMethod As New Label
        Friend WithEvents lblSipFax As New Label
        ''' <summary>
        ''' Because its DialogResult is OK, clicking this button closes a dialog opened with
        ''' ShowDialog and returns OK, with no click handler needed.
        ''' </summary>
        Friend WithEvents btnOK_Acs As New Button

        ''' <summary>
        ''' The constructor builds the whole layout, a label and combo box on each of two rows 35
        ''' pixels apart with OK at the bottom right. It then fills each combo box with the names of
        ''' its enum and selects the first one.
        ''' </summary>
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
            ' With DropDownList the user can only pick from the listed items and cannot type text.
            ' The selected index is therefore always the position of an enum name.
            For Each cmb As ComboBox In New ComboBox() {cmbAuthMethod, cmbSipFax}
                cmb.DropDownStyle = ComboBoxStyle.DropDownList
            Next
            ' Each item is the raw member name, such as "CardTypeMifarePid", and its position in
            ' the list equals that member's value.
            cmbAuthMethod.Items.AddRange(CType([Enum].GetNames(GetType(DeviceAuthMethodType)), Object()))
            cmbSipFax.Items.AddRange(CType([Enum].GetNames(GetType(SipFaxType)), Object()))
            ' Choosing index 0 makes NoSetting the default. If nothing were selected,
            ' SelectedIndex would be -1, and the properties would cast -1, which matches no
            ' member.
            cmbAuthMethod.SelectedIndex = 0
            cmbSipFax.SelectedIndex = 0
            Me.Controls.AddRange(New Control() {lblAuthMethod, cmbAuthMethod, lblSipFax, cmbSipFax, btnOK_Acs})
            ' Setting AcceptButton lets the Enter key press OK, so the dialog closes with OK as if
            ' the button were clicked.
            Me.AcceptButton = btnOK_Acs
            ' This call comes last, after every control has been added to the form.
            Library.CFormUtility.SetControlStyle(Me, Nothing)
        End Sub

        ''' <summary>
        ''' The selected position is cast to the enum with no lookup. For example, index 6 gives
        ''' CardTypeMifarePid, and index 11 gives BiometricAuth101.
        ''' </summary>
        Public ReadOnly Property SelectDeviceAuthMethodType() As DeviceAuthMethodType
            Get
                Return CType(cmbAuthMethod.SelectedIndex, DeviceAuthMethodType)
            End Get
        End Property

        Public ReadOnly Property SelectSecurityLevelType() As SecurityLevelType
            Get
                Return SecurityLevelType.NoSetting
            End Get
        End Property

        ''' <summary>
        ''' The index is cast the same way: 0 gives NoSetting, 1 gives SipFax and 2 gives
        ''' IPAddressFax.
        ''' </summary>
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
        ''' The list holds one text box per field, in the order of the names passed to InitFields,
        ''' and FieldText reads from it by that position.
        ''' </summary>
        Private myTextBoxes As New List(Of TextBox)

        ''' <summary>
        ''' names and defaults are parallel arrays. defaults must have at least as many entries as
        ''' names, or reading defaults(i) throws. Each call adds controls and list entries, so a
        ''' subclass calls it once, from its constructor.
        ''' </summary>
        Protected Sub InitFields(ByVal strFormName As String, ByVal names() As String, ByVal defaults() As String)
            Me.Name = strFormName
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            ' Each field takes a 35-pixel row, plus 60 pixels for the margins and the button. For
            ' example, four fields give a height of 200 and one field gives 95.
            Me.ClientSize = New Size(400, 60 + names.Length * 35)
            For i As Integer = 0 To names.Length - 1
                Dim lbl As New Label
                lbl.Name = "lbl" & names(i)
                lbl.SetBounds(12, 15 + i * 35, 150, 20)
                Dim txt As New TextBox
                txt.Name = "txt" & names(i)
                ' Each text box sits 3 pixels above its label's top, so the two line up on row i.
                txt.SetBounds(170, 12 + i * 35, 218, 21)
                txt.Text = defaults(i)
                myTextBoxes.Add(txt)
                Me.Controls.Add(lbl)
                Me.Controls.Add(txt)
            Next
            Dim btnOK As New Button
            btnOK.Name = "btnOK_Acs"
            ' The button is placed from the computed height, so it always sits below the last row.
            ' For example, with four fields the last row starts at y 120 and OK at y 164.
            btnOK.SetBounds(300, Me.ClientSize.Height - 36, 88, 26)
            btnOK.DialogResult = DialogResult.OK
            Me.Controls.Add(btnOK)
            Me.AcceptButton = btnOK
            Library.CFormUtility.SetControlStyle(Me, Nothing)
        End Sub

        ''' <summary>
        ''' Returns whatever the box holds at the time, unparsed and unchecked, so a caller reads it
        ''' after the dialog closes. An index outside 0 to the field count minus one throws.
        ''' </summary>
        Protected Function FieldText(ByVal index As Integer) As String
            Return myTextBoxes(index).Text
        End Function
    End Class

    ''' <summary>The keys, key number and block number of MIFARE cards read by PID.</summary>
    Public Class FLocalFileSettingMifarePID
        Inherits FLocalFileSettingCard

        ''' <summary>
        ''' There are four fields: the two keys start empty, KeyNo starts as "1" and BlockNo as "0".
        ''' Their positions 0 to 3 are the indices the properties below read.
        ''' </summary>
        Public Sub New(ByVal strHelpFolderPath As String)
            InitFields("FLocalFileSettingMifarePID", New String() {"MifareKey1", "MifareKey2", "KeyNo", "BlockNo"}, New String() {"", "", "1", "0"})
        End Sub

        ''' <summary>
        ''' Like the other properties, this one gives back the raw text. Turning it into a number or
        ''' key is left to the caller.
        ''' </summary>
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

        ''' <summary>
        ''' Returns "1" unless the user changed the field.
        ''' </summary>
        Public ReadOnly Property KeyNo() As String
            Get
                Return FieldText(2)
            End Get
        End Property

        ''' <summary>
        ''' Returns "0" unless the user changed the field.
        ''' </summary>
        Public ReadOnly Property BlockNo() As String
            Get
                Return FieldText(3)
            End Get
        End Property
    End Class

#If IT5PH33PLUGIN Then
    ''' <summary>The ID length of HID iClass cards (plug-in 174).</summary>
    Public Class FLocalFileSettingHidIClass
        Inherits FLocalFileSettingCard

        ''' <summary>
        ''' This dialog has a single field with an empty default, read back through IdLength at
        ''' index 0.
        ''' </summary>
        Public Sub New(ByVal strHelpFolderPath As String)
            InitFields("FLocalFileSettingHidIClass", New String() {"IdLength"}, New String() {""})
        End Sub

        Public ReadOnly Property IdLength() As String
            Get
                Return FieldText(0)
            End Get
        End Property
    End Class
#End If

    ''' <summary>The ID stamp and PID length of LEGIC cards read by PID.</summary>
    Public Class FLocalFileSettingLegicPID
        Inherits FLocalFileSettingCard

        ''' <summary>
        ''' This dialog has two fields, both starting empty. IdStamp is at index 0 and PidLength at
        ''' index 1.
        ''' </summary>
        Public Sub New(ByVal strHelpFolderPath As String)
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
#If PELMEDOR Then

    ''' <summary>The ID length of HID iClass cards (plug-in 170).</summary>
    Public Class FLocalFileSettingHidIClass
        Inherits FLocalFileSettingCard

        ''' <summary>
        ''' This is built the same way as the IT5PH33PLUGIN version above: one empty IdLength field
        ''' at index 0.
        ''' </summary>
        Public Sub New(ByVal strHelpFolderPath As String)
            InitFields("FLocalFileSettingHidIClass", New String() {"IdLength"}, New String() {""})
        End Sub

        Public ReadOnly Property IdLength() As String
            Get
                Return FieldText(0)
            End Get
        End Property
    End Class
#End If
End Namespace
