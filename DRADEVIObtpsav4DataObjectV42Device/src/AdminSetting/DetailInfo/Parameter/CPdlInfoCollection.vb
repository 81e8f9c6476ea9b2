' Keeps an ordered list of CPdlInfo entries on top of CollectionBase, with typed wrappers for the
' usual list operations. XmlSerializer reads and writes it as a collection through the Integer
' indexer and Add. Copy and Equals work entry by entry, using CPdlInfo.Copy and the typed
' CPdlInfo.Equals.
Option Explicit On
Imports System
Imports System.Collections
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' ------【CPdlInfoCollection】-------------------------------------------------------
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV42.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfoCollection
        Inherits System.Collections.CollectionBase

#Region " property "
        Default Public Property Item(ByVal index As Integer) As CPdlInfo
            Get
                ' CollectionBase refuses Nothing on add, insert and set, so an entry read here is
                ' never Nothing.
                Return DirectCast(List.Item(index), CPdlInfo)
            End Get
            Set(ByVal Value As CPdlInfo)
                List(index) = Value
            End Set
        End Property
#End Region

#Region " Funcitonn "
        Public Function Add(ByVal value As CPdlInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CPdlInfo) As Integer
            ' IndexOf, Remove and Contains go through Object.Equals, which CPdlInfo does not
            ' override. They therefore match only the same instance, never an equal copy.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPdlInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPdlInfo) As Boolean
            Return List.Contains(value)
        End Function
#End Region

#Region "Copy"
        ''' <summary>
        ''' Item.PDL情報コレクションクラスをコピーする
        ''' </summary>
        ''' <returns>PDL情報のコレクションクラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPdlInfoCollection
            Dim [myClass] As New CPdlInfoCollection
            ' Each entry goes through CPdlInfo.Copy, so the result shares no entry objects with
            ' this list. An empty list gives an empty copy.
            For i As Integer = 0 To Count - 1
                [myClass].Add(Item(i).Copy)
            Next
            Return [myClass]
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Item.オブジェクト同値を行う
        ''' </summary>
        ''' <param name="objInfo">PDL情報のコレクションクラス</param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            For i As Integer = 0 To Count - 1
                ' Order counts: lists holding A,B and B,A differ at index 0. Item(i) is typed
                ' CPdlInfo, so this call picks the field-by-field overload.
                If Not (objInfo(i).Equals(Item(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

    End Class
End Namespace
