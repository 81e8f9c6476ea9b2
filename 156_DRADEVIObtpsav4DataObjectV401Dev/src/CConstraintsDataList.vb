' Holds the device's constraints as an ordered, typed list of CConstraintsDataInf built on
' CollectionBase, with the usual typed list operations, a deep Copy and a position-by-position
' Equals. The typed members are the only way to add elements, so every stored item can be cast
' back to CConstraintsDataInf.
Imports System.Xml.Serialization

''' <summary>
''' 機器の持つ制約の集合
''' </summary>
<XmlTypeAttribute(Namespace:="DataObjectV401.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

    '==================================================================================================
    ' nested types
    '==================================================================================================


    '==================================================================================================
    ' member variables
    '   (名前の先頭に "my" をつける、public変数では宣言せず property 経由で使用すること)
    '==================================================================================================


    '==================================================================================================
    ' properties
    '   (member variable には直接アクセスせず property 経由で読み書きすること)
    '==================================================================================================
    Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Constraints.CConstraintsDataInf
        Get
            ' An index outside 0..Count-1 raises ArgumentOutOfRangeException from CollectionBase.
            Return CType(List(index), DRADEVIO.bt.psa.v4.DataObjectV401.Device.Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Constraints.CConstraintsDataInf)
            ' Replaces in place without changing Count; CollectionBase rejects Nothing with
            ' ArgumentNullException.
            List(index) = Value
        End Set
    End Property

    '==================================================================================================
    ' methods
    '==================================================================================================
    '--------------------------------------------------------------------------------------------------
    ' constructor / destructor
    '--------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------
    ' public methods
    '--------------------------------------------------------------------------------------------------

#Region " method for copy and compare"

    ' value オブジェクトでは必須
    Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Constraints.CConstraintsDataInf) As Integer
        ' Returns the new element's index, which equals the previous Count; Nothing raises
        ' ArgumentNullException.
        Add = List.Add(value)
    End Function
    Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Constraints.CConstraintsDataInf) As Integer
        ' Searches with Equals(Object) and returns the first match or -1.
        IndexOf = List.IndexOf(value)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Constraints.CConstraintsDataInf)
        ' Accepts indexes 0 to Count, where Count appends.
        List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Constraints.CConstraintsDataInf)
        ' Removes the first equal element; an element not in the list raises ArgumentException
        ' from CollectionBase.
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Constraints.CConstraintsDataInf) As Boolean
        ' Uses Equals(Object), so a copied element counts as found only if CConstraintsDataInf
        ' compares by content.
        Contains = List.Contains(value)
    End Function

    Public Function Copy() As CConstraintsDataList
        Dim objInfo As New CConstraintsDataList
        Dim i As Integer

        With Me
            For i = 0 To Me.Count - 1
                ' Each element is copied with its own Copy and kept in order, so the new list
                ' shares no element instances with this one.
                objInfo.Add(Me.Item(i).Copy)
            Next
        End With
        Return objInfo
    End Function

#If _RELEASE_VERSION = "Trunk" Then
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
#Else   '_RELEASE_VERSION = "ArrowsRe1.0"
    ' Both build branches declare the same signature.
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean  'V1.0 ADD
#End If
        Dim nIndex As Integer
        ' Nothing is never equal, and a count mismatch returns False before any element is
        ' compared.
        If (objInfo Is Nothing) Then Return False
        If (objInfo.Count <> Me.Count) Then Return False

        With Me
            For nIndex = 0 To .Count - 1
                ' Order matters: the same constraints in a different order compare unequal.
                If (objInfo.Item(nIndex).Equals(.Item(nIndex)) = False) Then
                    Return False
                End If
            Next
        End With

        Return True
    End Function

#End Region

    '--------------------------------------------------------------------------------------------------
    ' protected methods
    '--------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------
    ' private methods
    '--------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------
    ' event handlers
    '--------------------------------------------------------------------------------------------------

End Class
