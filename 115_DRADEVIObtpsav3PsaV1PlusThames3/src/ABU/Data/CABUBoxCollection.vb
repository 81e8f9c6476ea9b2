Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Data.Info.Parameter

Namespace ABU.Data
    ''' <summary>
    ''' Class Name       : DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Data.CABUBoxCollection
    ''' </summary>
    ''' <remarks>
    ''' Class Description: Provides a collection class for object
    ''' </remarks>
    Public Class CABUBoxCollection
        Inherits CollectionBase

#Region " [Method] - Add "
        ''' <summary>
        ''' Method Name   : Add
        ''' </summary>
        ''' <param name="objBox" type="CBox">
        ''' <para>[IN]Specify a box object </para>
        ''' </param>
        ''' <remarks>
        ''' Method Description : This method registers the box object into collection
        ''' </remarks>
        Public Sub Add(ByVal objBox As CBox)
            ' This is the only way elements get in, since List is accessible only inside the
            ' class, so every element is a CBox or Nothing. Nothing is accepted here, but Copy and
            ' CopyToOtherCollection then fail when they call Copy on it.
            List.Add(objBox)
        End Sub
#End Region
#Region " [Method] - Indexer "
        ''' <summary>
        ''' Method Name   : Indexer
        ''' </summary>
        ''' <remarks>
        ''' Indexer
        ''' </remarks>
        Default Public ReadOnly Property Item(ByVal intIndex As Int32) As CBox
            Get
                ' An index outside 0 To Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(intIndex), CBox)
            End Get
        End Property
#End Region
#Region " [Method] - Copy "
        ''' <summary>
        ''' Method Name   : Copy
        ''' </summary>
        ''' <returns>CABUBoxCollection</returns>
        ''' <remarks>
        ''' Method Description : This method returns a copy of current collection. 
        ''' </remarks>
        Public Function Copy() As CABUBoxCollection
            ' The result is a new collection filled with each element's Copy, so adding to it or
            ' removing from it leaves this collection unchanged.
            Dim ABUBoxCollection As New CABUBoxCollection
            Dim i As Integer = 0
            For i = 0 To Me.Count - 1
                ABUBoxCollection.Add(Me(i).Copy)
            Next
            Return ABUBoxCollection
        End Function
#End Region
#Region " [Method] - CopyToOtherCollection "
        ''' <summary>
        ''' Method Name   : CopyToOtherCollection
        ''' </summary>
        ''' <param name="tmpCollection" type="CABUBoxCollection">
        ''' <para>[IN]Specify a target collection</para>
        ''' </param>
        ''' <param name="fAdd" type="boolean">
        ''' <para>[IN]Specify a flag which will replace or add objects to target collection.</para>
        ''' <para>Specify True to add, False to replace; default is False</para>
        ''' </param>
        ''' <returns>CABUBoxCollection</returns>
        ''' <remarks>
        ''' Method Description : This method copy objects in current collection to target collection. 
        ''' </remarks>
        Public Function CopyToOtherCollection(ByRef tmpCollection As CABUBoxCollection, Optional ByVal fAdd As Boolean = False) As CABUBoxCollection
            ' With fAdd False, the target is cleared first, so passing this collection itself
            ' leaves it empty. With fAdd True, the loop bound is read once, so each existing box
            ' is appended exactly once.
            If fAdd = False Then
                tmpCollection.Clear()
            End If
            Dim i As Integer = 0
            For i = 0 To Me.Count - 1
                tmpCollection.Add(Me(i).Copy)
            Next
            Return tmpCollection
        End Function
#End Region
#Region " [Method] - Equals "
        ''' <summary>
        ''' Method Name   : Equals
        ''' </summary>
        ''' <param name="tmpCollection" type="CABUBoxCollection">
        ''' <para>[IN]Compared collection</para>
        ''' </param>
        ''' <returns>boolean</returns>
        ''' <remarks>
        ''' Method Description : This method compare the current collection and target collection
        ''' </remarks>
        Public Overloads Function Equals(ByVal tmpCollection As CABUBoxCollection) As Boolean
            ' The comparison is order-sensitive: the same boxes in a different order compare
            ' unequal. This overloads rather than overrides Object.Equals, so it applies only when
            ' the argument is typed CABUBoxCollection.
            If List.Count <> tmpCollection.Count Then Return False

            For i As Integer = 0 To List.Count - 1
                If CType(List(i), CBox).Equals(tmpCollection.Item(i)) = False Then Return False
            Next
            Return True
        End Function
#End Region
#Region " [Method] - GetBoxName "
        ''' <summary>
        ''' Method Name   : GetBoxName
        ''' </summary>
        ''' <param name="sBoxID" type="String">
        ''' <para>[IN]Specify a box id</para>
        ''' </param>
        ''' <returns>String</returns>
        ''' <remarks>
        ''' Method Description : This method return box name corresponds with box id
        ''' </remarks>
        Public Function GetBoxName(ByVal sBoxID As String) As String
            ' Returns an empty string when no box has the ID or the collection is empty. With
            ' duplicate IDs, the first match wins.
            Dim sBoxName As String = ""
            Dim i As Integer
            If Me.Count > 0 Then
                For i = 0 To Me.Count - 1
                    If Me(i).BoxID = sBoxID Then
                        sBoxName = Me(i).BoxName
                        Exit For
                    End If
                Next
            End If
            Return sBoxName
        End Function
#End Region
    End Class
End Namespace
