Namespace Combo
    ''' <summary>
    ''' One entry of a ComboBox list: the value kept in the data and the text shown. Callers bind
    ''' the list with ValueMember = "ValueMember" and DisplayMember = "DisplayMember".
    ''' </summary>
    Public Class CComboBoxListItem
        Private m_ValueMember As String
        Private m_DisplayMember As String

        Public Sub New(ByVal _ValueMember As String, ByVal _DisplayMember As String)
            m_ValueMember = _ValueMember
            m_DisplayMember = _DisplayMember
        End Sub

        Public ReadOnly Property ValueMember() As String
            Get
                Return m_ValueMember
            End Get
        End Property

        Public ReadOnly Property DisplayMember() As String
            Get
                Return m_DisplayMember
            End Get
        End Property
    End Class
End Namespace
