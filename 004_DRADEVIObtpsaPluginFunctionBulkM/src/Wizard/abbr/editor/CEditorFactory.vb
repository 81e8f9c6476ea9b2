' Picks and prepares the editor form for a collection of address-book entries. The choice depends
' on the send mode of the first entry. Callers receive Nothing when there is nothing to edit or no
' editor exists for that mode, so they must check the result before using it.
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address

Namespace Wizard.abbr.editor
    ''' <summary>
    ''' Editorの生成を行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CEditorFactory
        ''' <summary>
        ''' SendModeに対応するEditorの生成を行う
        ''' </summary>
        ''' <param name="EditAbbrList">編集対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateEditor(ByVal EditAbbrList As CAbbrCollection) As IAbbrEdit

            ' A null or empty collection yields Nothing rather than an exception.
            If EditAbbrList Is Nothing OrElse EditAbbrList.Count = 0 Then Return Nothing

            ' Only the first entry's SendMode is examined; the other entries in the collection are
            ' not checked.
            Dim Abbr As CAbbr = EditAbbrList(0)
            Dim Edit As IAbbrEdit

            Select Case Abbr.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Edit = New FAbbrEditMail
                Case "Ftp"
                    Edit = New FAbbrEditFtp
                Case "Smb"
                    Edit = New FAbbrEditSmb
                Case "Fax"
                    Edit = New FAbbrEditFax
                Case "Ifax"
                    Edit = New FAbbrEditIfax
                Case "SipFax"
                    Edit = New FAbbrEditSipFax
                Case "IPAddressFax"
                    Edit = New FAbbrEditIpAddressFax
                ' Box, BoxBody and BoxFiery all open the same FAbbrEditBox form.
                Case "Box"
                    Edit = New FAbbrEditBox
                Case "BoxBody"
                    Edit = New FAbbrEditBox
                Case "BoxFiery"
                    Edit = New FAbbrEditBox
                Case "WebDav"
                    Edit = New FAbbrEditWebDav
                Case "IPFaxT38"
                    Edit = New FAbbrEditIPFaxT38
                Case Else
                    ' Editがないケース
                    Return Nothing
            End Select

            ' The editor gets the whole collection, not just the first entry. Edit is always
            ' assigned here, because the Else branch has already returned.
            Edit.EditAbbrList = EditAbbrList

            Return Edit

        End Function

    End Class

End Namespace
