' Wraps CollectionBase as a typed list of COpenAPISupportVersion entries kept in insertion order.
' The typed methods pass straight to the inner IList, whose default validation rejects Nothing, so
' Copy and Equals can call methods on every stored element. Copy rebuilds the list from each
' element's Copy, and Equals compares two lists position by position.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Version

    '---------------------------------------------------------------------------------------------
    '<summary>バージョン情報リストクラス(OpenAPI)</summary>
    '---------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Version")> _
Public Class COpenAPISupportVersionList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            'NOP
        End Sub

        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                Item = CType(List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal Value As COpenAPISupportVersion)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position the new entry took, which equals the Count before the
        ''' call.
        ''' </summary>
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer

            Add = List.Add(value)

        End Function

        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer

            IndexOf = List.IndexOf(value)

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)

            List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' Matches by reference, because the element type has no Object.Equals override;
        ''' CollectionBase raises ArgumentException when the value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As COpenAPISupportVersion)

            List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean

            Contains = List.Contains(value)

        End Function

        Public Function Copy() As COpenAPISupportVersionList
            Dim dstInfo As New COpenAPISupportVersionList

            For i As Integer = 0 To Count - 1
                dstInfo.Add(Me(i).Copy())
            Next

            Copy = dstInfo
        End Function

        ''' <summary>
        ''' Order matters: lists holding A,B and B,A have the same Count but fail at index 0.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            For i As Integer = 0 To (Count - 1)
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
