Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library

Namespace GUI.MdiChild.AuthSetting.UserControl
    ''' <summary>
    ''' The check list of the server page's function permissions: one item a resource key, whose
    ''' text is that key's resource. DataChanged is raised when the user checks or clears an item.
    ''' </summary>
    Public Class UCtlCheckList
        Inherits System.Windows.Forms.CheckedListBox

        Public Event DataChanged As EventHandler

        Private m_Keys As New List(Of String)
        Private m_Updating As Boolean

        Public Sub New()
            Me.CheckOnClick = True
        End Sub

        ''' <summary>
        ''' Shows the item of this key (added on first use) checked or not.
        ''' </summary>
        Public Sub SetData(ByVal key As String, ByVal value As Boolean)
            Dim index As Integer = m_Keys.IndexOf(key)
            If index < 0 Then
                m_Keys.Add(key)
                index = Me.Items.Add(CResource.GetResource(key))
            End If
            m_Updating = True
            Me.SetItemChecked(index, value)
            m_Updating = False
        End Sub

        ''' <summary>
        ''' Reads whether the item of this key is checked; an unknown key leaves the value as it is.
        ''' </summary>
        Public Sub GetData(ByVal key As String, ByRef value As Boolean)
            Dim index As Integer = m_Keys.IndexOf(key)
            If index >= 0 Then value = Me.GetItemChecked(index)
        End Sub

        Protected Overrides Sub OnItemCheck(ByVal ice As ItemCheckEventArgs)
            MyBase.OnItemCheck(ice)
            If Not m_Updating Then Me.BeginInvoke(New MethodInvoker(Sub() RaiseEvent DataChanged(Me, EventArgs.Empty)))
        End Sub

    End Class
End Namespace
