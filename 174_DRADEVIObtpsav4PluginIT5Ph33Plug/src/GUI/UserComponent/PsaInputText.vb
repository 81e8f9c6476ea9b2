Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter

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
            Required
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
        ''' Takes the item's definition: its maximum length, when the definitions give one.
        ''' </summary>
        Public Sub InitControl(ByVal objDefine As CDefineItem, ByVal enmType As ControlType, ByVal lblTitle As Label, ByVal lblNecessary As Label, ByVal objToolTip As ToolTip)
            If objDefine IsNot Nothing AndAlso IsNumeric(objDefine.MaxLength) Then
                txtData.MaxLength = CInt(objDefine.MaxLength)
            Else
                ' No definition read: no limit of the box's own (the designer's length is a placeholder).
                txtData.MaxLength = 32767
            End If
        End Sub

    End Class
End Namespace
