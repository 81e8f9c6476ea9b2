' Stores CKey entries in a CollectionBase with typed members that XmlSerializer can use, copying
' each key through CKey.Copy and comparing two lists position by position through CKey.Equals.
Option Strict On
Option Explicit On 

Namespace AdminSetting.InterfaceSetting

    ''' <summary>
    ''' Key儕僗僩
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CKey
            Get
                Return CType(List(index), CKey)
            End Get
            Set(ByVal value As CKey)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CKey) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException, so Copy and Equals never
            ' meet a Nothing key; the new item's index is returned.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CKey) As Integer
            ' Matching is by reference, because CKey does not override Object.Equals; a
            ' value-equal copy is not found.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CKey)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CKey) As Boolean
            Return List.Contains(value)
        End Function

        Shadows Function Copy() As CKeyList
            Dim tmpObj As New CKeyList
            For loopCount As Integer = 0 To Me.Count - 1 Step 1
                tmpObj.Add(Me.Item(loopCount).Copy)
            Next
            Return tmpObj
        End Function


        ''' <summary>
        ''' 偲偙傑偱摨偠偐敾掕晅偗
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CKeyList) As Boolean
            ' Nothing gives False and a count mismatch gives False at once; otherwise keys are
            ' compared by index, so the same keys held in a different order are unequal, and two
            ' empty lists are equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For loopCount As Integer = 0 To Me.Count - 1 Step 1
                If objInfo.Item(loopCount).Equals(Me.Item(loopCount)) = False Then Return False
            Next
            Return True
        End Function

    End Class

End Namespace
