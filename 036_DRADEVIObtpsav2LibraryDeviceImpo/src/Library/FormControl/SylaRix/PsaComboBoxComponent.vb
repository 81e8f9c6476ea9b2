' A ComboBox that only allows picking from its list and binds items through their DisplayMember
' and ValueMember properties. SetDataByCollection copies a collection into an ArrayList and hands
' it to RefreshData, which does the binding.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Library.FormControl.SylaRix
Public Class PsaComboBoxComponent
    Inherits ComboBox

    Public Sub New()
        InitializeComponent()
        myInit()
    End Sub
#Region "Value"
#End Region

#Region "Initialize"
    Private Sub myInit()
        Me.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub
#End Region

#Region "Public Method"

    ''' <summary>
    ''' DataSource is set before the member names, and each item must expose properties named
    ''' DisplayMember and ValueMember.
    ''' </summary>
    Public Sub RefreshData(ByVal objDataMember As ArrayList)

        With Me
            .DataSource = objDataMember
            .DisplayMember = "DisplayMember"
            .ValueMember = "ValueMember"
        End With
    End Sub
    Public Sub SetDataByCollection(ByVal objItemCollection As DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItemCollection)
        Dim al As New ArrayList
        Dim objCComboBoxListItem As DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem

        For Each objCComboBoxListItem In objItemCollection
            al.Add(objCComboBoxListItem)
        Next

        RefreshData(al)
    End Sub
    Public Sub ClearItem()
        Dim al As ArrayList
        ' al is never assigned, so this sets DataSource to Nothing and unbinds the list.
        Me.DataSource = al
    End Sub
#End Region

#Region "Public Property"
    Public Overloads ReadOnly Property SelectedText() As String
        Get
            ' Returns Text when there is no value, when the value is a String, or when the
            ' selected item is not a CComboBoxListItem; otherwise it returns that item's
            ' DisplayMember.
            If Me.SelectedValue Is Nothing OrElse Me.SelectedValue.GetType Is GetType(String) OrElse Not TypeOf Me.SelectedItem Is DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem Then
                Return Me.Text
            Else
                Dim objItem As DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem = CType(Me.SelectedItem, DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem)
                Return objItem.DisplayMember
            End If
        End Get
    End Property

#End Region

End Class
End Namespace
