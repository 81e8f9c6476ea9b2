Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' List of Information class.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerDetailCollection : Inherits CollectionBase

        ''' <summary>
        ''' Reads cast the stored element back to CControllerInfo. An index outside 0 to Count - 1
        ''' throws from the underlying list.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CControllerInfo
            Get
                Return CType(List(index), CControllerInfo)
            End Get
            Set(ByVal value As CControllerInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Add new item.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CControllerInfo) As Integer
            ' Returns the index the item was placed at. CollectionBase rejects Nothing in
            ' OnValidate, so the list never holds Nothing entries, which Copy and Equals depend on
            ' when they call members on every entry.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Find index.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CControllerInfo) As Integer
            ' Matching uses Object.Equals. The typed Equals overload on CControllerInfo does not
            ' override it, so only the same instance is found, never an equal-valued copy.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert new item.
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CControllerInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove item.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CControllerInfo)
            ' Only the same instance matches. An equal-valued CControllerInfo from Copy is a
            ' different object.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Value is contained in collection or not.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CControllerInfo) As Boolean
            ' True only when this exact instance is in the list, by reference.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CControllerDetailCollection
            Dim objNew As New CControllerDetailCollection
            ' Each entry is copied through its own Copy and order is kept, so the new collection
            ' shares no CControllerInfo object with this one.
            For iCnt As Integer = 0 To Me.Count - 1
                objNew.Add(Me.Item(iCnt).Copy())
            Next
            Return objNew
        End Function

        ''' <summary>
        ''' Equals.
        ''' </summary>
        ''' <param name="objInfo">The collection to compare.</param>
        ''' <returns>True：Same data  False：Not same data</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CControllerDetailCollection) As Boolean
            ' Equal only with the same count and pairwise equal entries at the same positions. The
            ' same controllers in another order compare unequal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For iCnt As Integer = 0 To Me.Count - 1
                If objInfo.Item(iCnt).Equals(Me.Item(iCnt)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
