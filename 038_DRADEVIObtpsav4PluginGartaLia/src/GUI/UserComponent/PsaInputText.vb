#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Defines.Parameter
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines.Parameter
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines.Parameter
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines.Parameter
#End If

Namespace GUI.UserComponent
    ''' <summary>
    ''' Text input of the setting windows: a text box with a supplement label after it. InitControl
    ''' gives it the maximum length of the item's definition, where the device's definitions name one.
    ''' </summary>
    Public Class PsaInputText
        Inherits System.Windows.Forms.UserControl

        ''' <summary>The kind of text the item takes.</summary>
        Public Enum ControlType
            Text
            TextBox
            Name
            FullName
            [Char]
            AlphaNumeric
            JapaneseAN
            IPAddress
            CT_6
            CT_7
            CT_8
            ' The name box of a program key, as plug-ins 176 and 035 call it, 171's I-fax address, 035's fax number and I-fax address.
            UnderLine
            TYPE_TEXT
            PsaLabelAndText
            input
            INFO
            ' The title, text and page-name editors' boxes, as 037's call them.
            [String]
            Popup
            ieMultiLine
        End Enum

        Friend WithEvents txtData As New TextBox With {.Name = "txtData", .Dock = DockStyle.Fill}
        Friend lblSupplement As New Label With {.Name = "lblSupplement", .Dock = DockStyle.Right, .AutoSize = True, .Visible = False}

        Public Sub New()
            Me.Controls.Add(txtData)
            Me.Controls.Add(lblSupplement)
            Me.Height = txtData.Height
        End Sub

        <System.ComponentModel.Browsable(True)> _
        Public Overrides Property Text() As String
            Get
                Return txtData.Text
            End Get
            Set(ByVal value As String)
                txtData.Text = value
            End Set
        End Property

        Public Property MaxLength() As Integer
            Get
                Return txtData.MaxLength
            End Get
            Set(ByVal value As Integer)
                txtData.MaxLength = value
            End Set
        End Property

        Public Property PasswordChar() As Char
            Get
                Return txtData.PasswordChar
            End Get
            Set(ByVal value As Char)
                txtData.PasswordChar = value
            End Set
        End Property

        ''' <summary>The text after the box (a unit or a hint); none when empty.</summary>
        Public Property SupplementText() As String
            Get
                Return lblSupplement.Text
            End Get
            Set(ByVal value As String)
                lblSupplement.Text = value
                lblSupplement.Visible = Not String.IsNullOrEmpty(value)
            End Set
        End Property

        Public Property TextReadOnly() As Boolean
            Get
                Return txtData.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                txtData.ReadOnly = value
            End Set
        End Property

        ''' <summary>
        ''' Takes the item's definition: its maximum length, when the definitions give one; else the
        ''' box has no limit of its own (a designer's length is a placeholder, as 32767 is elsewhere).
        ''' </summary>
        Public Sub InitControl(ByVal objDefine As CDefineItem, ByVal enmType As ControlType, ByVal lblTitle As Label, ByVal lblNecessary As Label, ByVal objToolTip As ToolTip)
            If objDefine IsNot Nothing AndAlso IsNumeric(objDefine.MaxLength) Then
                txtData.MaxLength = CInt(objDefine.MaxLength)
            Else
                txtData.MaxLength = 32767
            End If
        End Sub

    End Class
End Namespace
