' Keeps an ordered, XML-serializable list of CIpsecSaInfo entries on CollectionBase, with typed
' access, a Copy built from each entry's Copy and a positional Equals. Two queries summarise the
' entries. IsEnable tells whether any entry has IsEntry set, and IsDuplicateEspAh tells whether
' more than one such entry uses the "Esp_Ah" protocol.
Namespace AdminSetting.Network.Parameter
    ''' <summary>CIpsecSaInfoList</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CIpsecSaInfoList
        Inherits System.Collections.CollectionBase

        '===== Constants =====
        ''' <summary>IP Sec SA Number MAX</summary>
        Public Const MAX_COUNT As Integer = 10

        ''' <summary>Constructor</summary>
        Public Sub New()

        End Sub
        ''' <summary>Access the item of the instance.</summary>
        Default Public Property Item(ByVal index As Integer) As CIpsecSaInfo
            Get
                Return DirectCast(List(index), CIpsecSaInfo)
            End Get
            Set(ByVal value As CIpsecSaInfo)
                List(index) = value
            End Set
        End Property
        ''' <summary>Add one instance.</summary>
        Public Function Add(ByVal value As CIpsecSaInfo) As Integer
            ' Returns the index where the new entry landed, which equals Count before the call.
            Return (List.Add(value))
        End Function
        ''' <summary>Identify the index of the instance.</summary>
        Public Function IndexOf(ByVal value As CIpsecSaInfo) As Integer
            Return (List.IndexOf(value))
        End Function
        ''' <summary>Insert one instance.</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CIpsecSaInfo)
            List.Insert(index, value)
        End Sub
        ''' <summary>Remove one instance.</summary>
        Public Sub Remove(ByVal value As CIpsecSaInfo)
            List.Remove(value)
        End Sub
        ''' <summary>Identify if it is included.</summary>
        Public Function Contains(ByVal value As CIpsecSaInfo) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>Copy the instance.</summary>
        Public Function Copy() As CIpsecSaInfoList
            Dim objNew As New CIpsecSaInfoList
            For cnt As Integer = 0 To Count - 1
                ' Each entry is duplicated through its own Copy and appended in the original
                ' order; an empty list yields an empty copy.
                objNew.Add(Me(cnt).Copy)
            Next cnt
            Return (objNew)
        End Function
        ''' <summary>Match the contents of and the instance.</summary>
        Public Function Equals(ByVal objInfo As CIpsecSaInfoList) As Boolean
            Dim pos As Integer

            If (objInfo Is Nothing) Then
                Return (False)
            End If
            If (objInfo.Count <> Count) Then
                Return (False)
            End If
            For pos = 0 To Count - 1
                ' Order matters: the same entries in different positions compare unequal.
                If (objInfo(pos).Equals(Me(pos)) = False) Then
                    Return (False)
                End If
            Next pos
            Return (True)
        End Function
        ''' <summary>Check All Entry Flag.</summary>
        Public Function IsEnable() As Boolean
            ' An empty list, or one in which no entry has IsEntry set, yields False. The first
            ' entry with IsEntry True ends the loop early.
            For index As Integer = 0 To Count - 1
                If Me(index).IsEntry = True Then
                    Return True
                End If
            Next index
            Return False
        End Function
        ''' <summary>Check Duplicate Esp_Ah Enable.</summary>
        Public Function IsDuplicateEspAh() As Boolean
            Dim cnt As Integer = 0
            For index As Integer = 0 To Count - 1
                ' Entries without IsEntry are ignored even when their protocol is "Esp_Ah", and
                ' the protocol string must match exactly.
                If (Me(index).IsEntry = True AndAlso Me(index).SecurityProtocol = "Esp_Ah") Then
                    cnt += 1
                End If
            Next index
            ' Example: in-use entries with protocols Esp_Ah, Esp and Esp_Ah give cnt 2, so the
            ' result is True. A single in-use Esp_Ah gives cnt 1, so the result is False.
            If (1 < cnt) Then
                Return True
            End If
            Return False
        End Function
    End Class
End Namespace
