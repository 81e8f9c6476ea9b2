' Keeps an ordered, typed list of output-tray objects on top of CollectionBase, with a typed
' indexer and Add that XmlSerializer uses to read and write the items. Copy builds a new list from
' each item's Copy. Equals compares two lists of the same length element by element.
Imports System.Collections

Namespace AdminInfo.PartStatus
    ''' <summary>排紙トレイ情報リストクラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV51.Device.AdminInfo.PartStatus")> _
    Public Class COutputTrayStatusList
        Inherits CollectionBase

#Region " プロパティ "

        ''' <summary>
        ''' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from CollectionBase.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COutputTray
            Get
                Return CType(List.Item(index), COutputTray)
            End Get
            Set(ByVal Value As COutputTray)
                List.Item(index) = Value
            End Set
        End Property

#End Region

#Region " メソッド "
        Public Function Add(ByVal value As COutputTray) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove use Object.Equals, which COutputTray does not override. A
        ''' value-equal copy of a stored tray is therefore not found: IndexOf returns -1 and Remove
        ''' raises ArgumentException.
        ''' </summary>
        Public Function IndexOf(ByVal value As COutputTray) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As COutputTray)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As COutputTray)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As COutputTray) As Boolean
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' Each element is copied through COutputTray.Copy in index order, so the new list holds
        ''' new instances with the same Type and Status values.
        ''' </summary>
        Public Function Copy() As COutputTrayStatusList
            Dim retObj As New COutputTrayStatusList
            For i As Integer = 0 To Me.Count - 1
                retObj.Add(Me.Item(i).Copy())
            Next

            Return retObj
        End Function

        ''' <summary>
        ''' Returns False for Nothing or for a count difference, such as 1 against 2. Otherwise it
        ''' compares each position with COutputTray.Equals, so order matters.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COutputTrayStatusList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True

        End Function
#End Region


    End Class
End Namespace
