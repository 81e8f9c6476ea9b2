' Typed, ordered collection of SMTP authentication entries built on CollectionBase, whose typed
' indexer and Add let XmlSerializer write each item as a CMailReceiveSmtpAuthSetting element. Copy
' and Equals walk the list by position and hand each entry to its own Copy and Equals, so copies
' share no entries and equality depends on order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CMailReceiveSmtpAuthSettingList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Public value 10 that callers can read; Add, Insert and the indexer here accept items
        ''' without comparing the count against it.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 10
        Public Sub New()
            MyBase.New()
        End Sub

        Public Default Property Item(ByVal index As Integer) As CMailReceiveSmtpAuthSetting
            Get
                Return CType(MyBase.List.Item(index), CMailReceiveSmtpAuthSetting)
            End Get
            Set(ByVal Value As CMailReceiveSmtpAuthSetting)
                MyBase.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CMailReceiveSmtpAuthSetting) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through the inner list, which matches items with
        ''' Equals(Object), not the typed Equals overload declared on the entry class.
        ''' </summary>
        Public Function IndexOf(ByVal value As CMailReceiveSmtpAuthSetting) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CMailReceiveSmtpAuthSetting)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CMailReceiveSmtpAuthSetting)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CMailReceiveSmtpAuthSetting) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        Public Function Copy() As CMailReceiveSmtpAuthSettingList
            Dim tmp As New CMailReceiveSmtpAuthSettingList
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1 Step 1
                tmp.Add(Me.Item(intLoop).Copy)
            Next
            Return tmp
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpAuthSettingList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' The count check comes first, so lists of different lengths are unequal without any
            ' item being read; [A,B] against [B,A] passes this check but fails at index 0 in the
            ' loop.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1 Step 1
                If objInfo.Item(intLoop).Equals(Me.Item(intLoop)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

End Namespace
