' Wraps CollectionBase as an ordered list of mode counter entries. It adds a deep Copy and an
' order-sensitive Equals that uses each entry's typed Equals.
Namespace AdminInfo.Counter.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits CollectionBase

        Public Sub New()

        End Sub

        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return CType(List(index), CModeCounterInfo)
            End Get
            Set(ByVal value As CModeCounterInfo)
                List(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Contains and Remove go through the underlying list, which uses Object.Equals.
        ''' CModeCounterInfo does not override that method, so these calls find an entry only by
        ''' reference, not by matching Type and Count.
        ''' </summary>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CModeCounterInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>CModeCounterInfoList คัดลอกข้อมูล</summary>
        ''' <returns>CModeCounterInfoList</returns>
        ''' <remarks>CModeCounterInfoList คัดลอกข้อมูล</remarks>
        Public Function Copy() As CModeCounterInfoList
            Dim objClone As New CModeCounterInfoList
            Dim intCount As Integer
            For intCount = 0 To (Me.Count - 1)
                ' Each clone entry comes from that entry's Copy, so editing the clone's entries
                ' leaves this list untouched. Every entry must be non-Nothing.
                objClone.Add(Me(intCount).Copy)
            Next
            Return objClone
        End Function

        ''' <summary>CModeCounterInfoList ตรวจสอบความเท่ากัน</summary>
        ''' <returns>Boolean</returns>
        ''' <remarks>CModeCounterInfoList ตรวจสอบความเท่ากัน</remarks>
        Public Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' Length is checked first so that the loop below can index both lists with the same I.
            ' An empty list equals another empty list.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim I As Integer
            For I = 0 To (Me.Count - 1)
                If Not objInfo(I).Equals(Me(I)) Then
                    Return False
                End If
            Next

            Return True

        End Function

    End Class

End Namespace
