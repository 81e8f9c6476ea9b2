' Typed list of middle-server controls built on CollectionBase, whose inner list does the storage
' while these members only narrow the element type. Copy rebuilds the list element by element
' through each control's Copy, and Equals compares two lists position by position.
Imports System
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.Parameter

Namespace UserAuth
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth")> _
Public Class CMiddleServerList
    Inherits System.Collections.CollectionBase

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' CollectionBase rejects Nothing on Add, Insert and this setter with ArgumentNullException,
    ''' and an index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
        Get
            Return (CType(List(index), CMiddleServerControl))
        End Get
        Set(ByVal Value As CMiddleServerControl)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CMiddleServerControl) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Throws ArgumentException when the value is not in the list, rather than ignoring it.
    ''' </summary>
    Public Sub Remove(ByVal value As CMiddleServerControl)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
        Return (List.Contains(value))
    End Function

    Public Function Copy() As CMiddleServerList
        Dim myCopyList As CMiddleServerList
        Dim ii As Integer

        myCopyList = New CMiddleServerList

        For ii = 0 To Me.Count - 1
            myCopyList.Add(Item(ii).Copy())
        Next

        Copy = myCopyList
    End Function

    '自身というか呼び出し元と、objInfoを比較する
    Public Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
        Dim intLp As Integer = 0

        '比較相手がnullならFalse
        If (objInfo Is Nothing) = True Then
            Equals = False
            Exit Function
        Else
            '一応数が同じ？
            If objInfo.Count <> Me.Count Then
                Equals = False
                Exit Function
            End If
            '各要素の比較
            For intLp = 0 To Me.Count - 1
                If objInfo(intLp).Equals(Item(intLp)) = False Then
                    Equals = False
                    Exit Function
                End If
            Next intLp
            Equals = True
        End If
    End Function

End Class
End Namespace
