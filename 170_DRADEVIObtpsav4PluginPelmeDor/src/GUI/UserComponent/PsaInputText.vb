Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter

Namespace GUI.UserComponent
    ''' <summary>
    ''' Text input of the setting windows: InitControl takes the item's definition (its maximum
    ''' length) and marks a necessary item's label.
    ''' </summary>
    Public Class PsaInputText
        Inherits System.Windows.Forms.TextBox

        ''' <summary>What the input takes.</summary>
        Public Enum ControlType
            Input
            Necessary
            Number
            AlphaNum
            Address
            ctComboBoxStyle
            ' A title, a text of several lines (plug-in 037's editors) and a page name (038's editor).
            [String]
            ieMultiLine
            TextBox
            ' The program key's name (176's editor), 038's destination pages' texts, numbers and addresses, the I-fax address.
            UnderLine
            Text
            [Char]
            IPAddress
            ctString
        End Enum

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>The note shown beside the input (set by the designer).</summary>
        Public Property SupplementText() As String = ""

        ''' <summary>The note UCtlInputText (LabelSupplement) reads and sets; a text box shows no label of its own.</summary>
        Friend lblSupplement As New Label

        ''' <summary>True when the text is shown but cannot be changed.</summary>
        Public Property TextReadOnly() As Boolean
            Get
                Return Me.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                Me.ReadOnly = value
            End Set
        End Property

        ''' <summary>
        ''' Sets the input from its definition; a necessary item shows the necessary mark beside its
        ''' title label.
        ''' </summary>
        Public Sub InitControl(ByVal objDefine As CDefineItem, ByVal enmType As ControlType, ByVal objTitle As Label, ByVal objLabelNecessary As Label, ByVal objToolTip As ToolTip)
            Dim intMax As Integer
            If objDefine IsNot Nothing AndAlso Integer.TryParse(objDefine.MaxLength, intMax) AndAlso intMax > 0 Then
                Me.MaxLength = intMax
            Else
                ' No definition read: no limit of the box's own (the designer's length is a placeholder).
                Me.MaxLength = 32767
            End If
            If enmType = ControlType.ieMultiLine Then Me.Multiline = True
            If enmType = ControlType.Necessary AndAlso objLabelNecessary IsNot Nothing AndAlso objTitle IsNot Nothing Then
                objTitle.Text = "*" & objTitle.Text
            End If
        End Sub

    End Class
End Namespace
