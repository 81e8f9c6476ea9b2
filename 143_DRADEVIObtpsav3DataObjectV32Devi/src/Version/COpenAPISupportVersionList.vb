' Keeps an ordered, typed list of COpenAPISupportVersion entries on CollectionBase for use as a
' serializable list. The typed members pass straight to the inner list. Copy and Equals walk the
' positions and defer to each entry's Copy and Equals. Unlike the refer-group collection, it has
' no fixed size or default fill, so a new list is empty.
Imports System.Xml.Serialization

Namespace Version

    ''' <summary>
    ''' OpenAPIƒT[ƒr[ƒXƒo[ƒWƒ‡ƒ“ˆê——
    ''' </summary>
    ''' <remarks>
    ''' v3.2‚ª‘ÎŒž
    ''' </remarks>
    <XmlType([Namespace]:="DataObjectV32.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits CollectionBase

        ''' <summary>
        ''' ƒRƒŒƒNƒVƒ‡ƒ“‚ÉŠi”[‚³‚ê‚Ä‚¢‚éƒIƒuƒWƒFƒNƒg‚ðŽæ“¾‚Ü‚½‚ÍÝ’è‚·‚é
        ''' </summary>
        ''' <param name="index">ƒCƒ“ƒfƒbƒNƒX</param>
        ''' <value>COpenAPISupportVersioníýÄØ±¸ÄÞ</value>
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                ' The cast holds because entries only enter through the typed Add, Insert and
                ' setter. Indexes outside 0 to Count - 1 raise ArgumentOutOfRangeException.
                Dim wkInfo As COpenAPISupportVersion = CType(List(index), COpenAPISupportVersion)
                Return wkInfo
            End Get
            Set(ByVal value As COpenAPISupportVersion)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' ƒRƒŒƒNƒVƒ‡ƒ“‚É’Ç‰Á‚·‚é
        ''' </summary>
        ''' <param name="value">’Ç‰Á‚·‚éCOpenAPISupportVersion</param>
        ''' <returns>’Ç‰Á‚µ‚½ˆÊ’u</returns>
        Public Overloads Function Add(ByVal value As COpenAPISupportVersion) As Integer
            ' Returns the new entry's zero-based position, for example 2 when two entries are
            ' already stored.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' wèƒIƒuƒWƒFƒNƒg‚ÌŽw“¯ˆê‚Ì‚à‚Ì‚ª”z—ñƒŠƒXƒg‚É‚ ‚é‚©”»’è‚·‚éB
        ''' </summary>
        ''' <param name="value">COpenAPISupportVersionƒIƒuƒWƒFƒNƒg</param>
        ''' <returns>True‚Ìê‡A’l‚ªŽæ“¾‚³‚ê‚éBIndexOf‚ÍA’[–d‚Á‚Ä‚¢‚éƒCƒ“ƒfƒbƒNƒX‚ð•Ô‚·B</returns>
        Public Overloads Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            ' Matching uses Object.Equals, which the entry type does not override, so only the
            ' identical instance is found and an equal copy returns -1. Contains behaves the same
            ' way.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' ƒRƒŒƒNƒVƒ‡ƒ“‚Ì‘}“ü
        ''' </summary>
        ''' <param name="index">ˆÊ’u</param>
        ''' <param name="value">COpenAPISupportVersion‚ÌƒCƒ“ƒXƒ^ƒ“ƒX</param>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' ƒRƒŒƒNƒVƒ‡ƒ“‚©‚çw’è‚³‚ê‚½ƒIƒuƒWƒFƒNƒg‚ðíœ‚·‚é
        ''' </summary>
        ''' <param name="value">íœ‚·‚éƒIƒuƒWƒFƒNƒg</param>
        Public Overloads Sub Remove(ByVal value As COpenAPISupportVersion)
            ' CollectionBase raises ArgumentException if this instance is not stored.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' wèƒIƒuƒWƒFƒNƒg‚ÌŽw“¯ˆê‚Ì‚à‚Ì‚ª”z—ñƒŠƒXƒg‚É‚ ‚é‚©”»’è‚·‚éB
        ''' </summary>
        ''' <param name="value">COpenAPISupportVersionƒIƒuƒWƒFƒNƒg</param>
        ''' <returns>True‚Ìê‡A’l‚ªŽæ“¾‚³‚ê‚éBContains‚Í’l¯•Ê”»’è‚ðŽÀÝ</returns>
        Public Overloads Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' ƒRƒfƒBˆ—
        ''' </summary>
        ''' <returns>COpenAPISupportVersioníýÄØ±¸ÄÞ</returns>
        Public Function Copy() As COpenAPISupportVersionList
            Dim objInfo As New COpenAPISupportVersionList
            Dim idx As Integer
            For idx = 0 To Count - 1
                ' Each entry is copied through its own Copy and added in the same order, so an
                ' empty list copies to an empty list.
                objInfo.Add(Me.Item(idx).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' ‘ÎÛƒIƒuƒWƒFƒNƒg‚Æ“ñ“I”äŠr
        ''' </summary>
        ''' <param name="objInfo">”äŠr‘ÎÛ</param>
        ''' <returns>“¯“™’l(True=“¯“™)</returns>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
            If objInfo Is Nothing Then Return False

            ' The counts must match first. Entries then compare position by position, so the same
            ' versions in a different order give False, and two empty lists give True.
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

    End Class

End Namespace
