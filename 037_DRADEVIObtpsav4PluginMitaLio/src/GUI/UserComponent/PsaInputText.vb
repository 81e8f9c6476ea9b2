Namespace GUI.UserComponent
    ''' <summary>
    ''' Text input of the setting windows: InitControl sets it up from the setting's define item
    ''' (its maximum length) and the kind of input.
    ''' </summary>
    Public Class PsaInputText
        Inherits System.Windows.Forms.TextBox

        Public Enum ControlType
            [String]
            Popup
            ieMultiLine
            ' The kinds the program-key editor's destination pages (plug-in 038's) take.
            Text
            [Char]
            FullName
            IPAddress
        End Enum

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>The hint the forms designer gives the input.</summary>
        Public Property SupplementText() As String = ""

        ''' <summary>The note UCtlInputText (LabelSupplement) reads and sets; a text box shows no label of its own.</summary>
        Friend lblSupplement As New Label

        ''' <summary>Whether the text is shown only.</summary>
        Public Property TextReadOnly() As Boolean
            Get
                Return Me.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                Me.ReadOnly = value
            End Set
        End Property

        ''' <summary>
        ''' The input takes at most the define item's MaxLength characters; a multi-line one wraps.
        ''' The necessary label shows where the item must be filled in.
        ''' </summary>
        Public Sub InitControl(ByVal defineItem As Define.Objects.Defines.Parameter.CDefineItem, ByVal type As ControlType, _
                               ByVal titleLabel As Label, ByVal necessaryLabel As Label, ByVal toolTip As ToolTip)
            If defineItem IsNot Nothing AndAlso IsNumeric(defineItem.MaxLength) Then
                Me.MaxLength = CInt(defineItem.MaxLength)
            Else
                ' No definition read: no limit of the box's own (the designer's length is a placeholder).
                Me.MaxLength = 32767
            End If
            If type = ControlType.ieMultiLine Then
                Me.Multiline = True
                Me.ScrollBars = ScrollBars.Vertical
            End If
            If necessaryLabel IsNot Nothing AndAlso defineItem IsNot Nothing Then
                necessaryLabel.Visible = defineItem.Necessary
            End If
        End Sub

    End Class
End Namespace
