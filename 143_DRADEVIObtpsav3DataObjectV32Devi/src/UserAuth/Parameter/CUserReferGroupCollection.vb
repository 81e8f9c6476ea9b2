' Keeps an ordered, typed list of CUserReferLicenceGroup entries on top of CollectionBase, so XML
' serialization and callers see typed entries instead of raw objects. Add, Insert, Remove, IndexOf
' and Contains pass straight to the inner List. Copy and Equals walk the entries by position and
' call each entry's own Copy and Equals. SetDefault rebuilds the list to exactly MAX_COUNT default
' entries, and GetItemByIndex finds an entry by its ReferGroupNo text rather than by its position.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' ¶¬Œ §ŒÀƒOƒ‹[ƒv
    ''' </summary>
    ''' <remarks>
    ''' v3.2‚ª‘ÎŒž
    ''' </remarks>
    <XmlType([Namespace]:="DataObjectV32.Device.UserAuth.Parameter")> _
Public Class CUserReferGroupCollection
        Inherits CollectionBase

        ''' <summary>
        ''' ©“®ì¬Œ •ûOƒOƒ‹[ƒvÅ‘å”
        ''' </summary>
        Public Const MAX_COUNT As Integer = 20

        ''' <summary>
        ''' ƒRƒŒƒNƒVƒ‡ƒ“‚ÉŠi”[‚³‚ê‚Ä‚¢‚éƒIƒuƒWƒFƒNƒg‚ðŽæ“¾‚Ü‚½‚ÍÝ’è‚·‚é
        ''' </summary>
        ''' <param name="index">ƒCƒ“ƒfƒbƒNƒX</param>
        ''' <value>CUserReferLicenceGroupƒIƒuƒWƒFƒNƒg</value>
        Default Public Property Item(ByVal index As Integer) As CUserReferLicenceGroup
            Get
                ' The cast holds because entries only enter through the typed Add, Insert and
                ' setter. An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from
                ' the inner list.
                Dim wkInfo As CUserReferLicenceGroup = CType(List(index), CUserReferLicenceGroup)
                Return wkInfo
            End Get
            Set(ByVal value As CUserReferLicenceGroup)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' ƒRƒŒƒNƒVƒ‡ƒ“‚É’Ç‰Á‚·‚é
        ''' </summary>
        ''' <param name="value">’Ç‰Á‚·‚éCUserReferLicenceGroup</param>
        ''' <returns>’Ç‰Á‚µ‚½ˆÊ’u</returns>
        Public Overloads Function Add(ByVal value As CUserReferLicenceGroup) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' wèƒIƒuƒWƒFƒNƒg‚ÌŽw“¯ˆê‚Ì‚à‚Ì‚ª”z—ñƒŠƒXƒg‚É‚ ‚é‚©”»’è‚·‚éB
        ''' </summary>
        ''' <param name="value">CUserReferLicenceGroupƒIƒuƒWƒFƒNƒg</param>
        ''' <returns>True‚Ìê‡A’l‚ªŽæ“¾‚³‚ê‚éBIndexOf‚ÍA’[–d‚Á‚Ä‚¢‚éƒCƒ“ƒfƒbƒNƒX‚ð•Ô‚·B</returns>
        Public Overloads Function IndexOf(ByVal value As CUserReferLicenceGroup) As Integer
            ' The inner list matches with Object.Equals, which this element type does not
            ' override. Only the same instance is found, so an equal-valued copy gives -1;
            ' Contains behaves the same way.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' ƒRƒŒƒNƒVƒ‡ƒ“‚Ì‘}“ü
        ''' </summary>
        ''' <param name="index">ˆÊ’u</param>
        ''' <param name="value">CUserReferLicenceGroup‚ÌƒCƒ“ƒXƒ^ƒ“ƒX</param>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CUserReferLicenceGroup)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' ƒRƒŒƒNƒVƒ‡ƒ“‚©‚çw’è‚³‚ê‚½ƒIƒuƒWƒFƒNƒg‚ðíœ‚·‚é
        ''' </summary>
        ''' <param name="value">íœ‚·‚éƒIƒuƒWƒFƒNƒg</param>
        Public Overloads Sub Remove(ByVal value As CUserReferLicenceGroup)
            ' CollectionBase raises ArgumentException when this instance is not stored, and it
            ' matches by reference, not by field values.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' wèƒIƒuƒWƒFƒNƒg‚ÌŽw“¯ˆê‚Ì‚à‚Ì‚ª”z—ñƒŠƒXƒg‚É‚ ‚é‚©”»’è‚·‚éB
        ''' </summary>
        ''' <param name="value">CUserReferLicenceGroupƒIƒuƒWƒFƒNƒg</param>
        ''' <returns>True‚Ìê‡A’l‚ªŽæ“¾‚³‚ê‚éBContains‚Í’l¯•Ê”»’è‚ðŽÀÝ</returns>
        Public Overloads Function Contains(ByVal value As CUserReferLicenceGroup) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' ƒRƒfƒBˆ—
        ''' </summary>
        ''' <returns>CUserReferGroupCollection</returns>
        Public Function Copy() As CUserReferGroupCollection
            Dim objInfo As New CUserReferGroupCollection
            Dim idx As Integer
            ' Each entry is duplicated through its own Copy and added in the same order, so edits
            ' to the copy do not reach this collection's entries.
            For idx = 0 To Count - 1
                objInfo.Add(Me.Item(idx).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' ‘ÎÛƒIƒuƒWƒFƒNƒg‚Æ“ñ“I”äŠr
        ''' </summary>
        ''' <param name="objInfo">”äŠr‘ÎÛ</param>
        ''' <returns>“¯“™’l(True=“¯“™)</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserReferGroupCollection) As Boolean
            If objInfo Is Nothing Then Return False
            ' Different counts settle the result at once. Otherwise entries are compared position
            ' by position, so the same groups in another order compare unequal.
            If objInfo.Count <> Count Then
                Return False
            End If

            Dim idx As Integer
            For idx = 0 To Count - 1
                If objInfo.Item(idx).Equals(Me.Item(idx)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' ‚·‚×‚Ä‚Ì’l‚ðÄ‚«•œ‚¦
        ''' </summary>
        Public Sub SetDefault()

            'ƒf[ƒ^——‰Šú‰»
            Dim i As Integer = 1
            Me.Clear()
            ' Clear runs first, so the result always holds exactly MAX_COUNT entries. Do...Loop
            ' While tests after the body, so with i starting at 1 it runs for i = 1 through 20,
            ' and every entry gets ReferGroupNo "1" and Enable "Off".
            Do
                Dim wkObj As New CUserReferLicenceGroup
                wkObj.SetDefault()
                Me.Add(wkObj)
                i = i + 1
            Loop While i <= MAX_COUNT

        End Sub

        ''' <summary>
        ''' Ctrl‚ÅŽg—p‚·‚é‘Îˆ—
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CUserReferLicenceGroup

            ' Returns the first entry whose ReferGroupNo equals the given text, or Nothing when
            ' none does. After SetDefault every entry carries "1", so looking up "1" returns index
            ' 0.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).ReferGroupNo = _Index Then
                    Return Item(i)
                End If
            Next

            Return Nothing
        End Function

    End Class
End Namespace
