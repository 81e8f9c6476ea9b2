' Typed, ordered collection of domain entries built on CollectionBase, with a typed indexer and
' Add that let XmlSerializer read and write CMailReceiveSmtpDomainInfo items. Copy builds a new
' list of per-item copies, and Equals compares two lists first by count and then item by item in
' order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CMailReceiveSmtpDomainInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Public value 50 that callers can read; the methods here accept items without comparing
        ''' the count against it.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 50
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the inner list.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CMailReceiveSmtpDomainInfo
            Get
                Return CType(MyBase.List.Item(index), CMailReceiveSmtpDomainInfo)
            End Get
            Set(ByVal Value As CMailReceiveSmtpDomainInfo)
                MyBase.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CMailReceiveSmtpDomainInfo) As Integer
            Return MyBase.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CMailReceiveSmtpDomainInfo) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CMailReceiveSmtpDomainInfo)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CMailReceiveSmtpDomainInfo)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CMailReceiveSmtpDomainInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        Public Function Copy() As CMailReceiveSmtpDomainInfoList
            Dim tmp As New CMailReceiveSmtpDomainInfoList
            Dim intLoop As Integer
            ' A Nothing item makes its Copy call throw, so every slot must hold an entry.
            For intLoop = 0 To Me.Count - 1 Step 1
                tmp.Add(Me.Item(intLoop).Copy)
            Next
            Return tmp
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpDomainInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1 Step 1
                ' Calls the typed Equals on the argument's item with this list's item, so order
                ' matters: [X, Y] and [Y, X] are unequal even though they hold the same entries.
                If objInfo.Item(intLoop).Equals(Me.Item(intLoop)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

End Namespace
