' A typed collection of CModeCounterInfo on top of CollectionBase: the inner List holds the items,
' and the members here cast them to and from the element type. Copy builds a new list from
' per-item copies. Equals treats two lists as equal only when they have the same length and equal
' items at each index. Unlike the total and by-size lists, this one has no lookup by type.
#Region " Option "

Option Strict On
Option Explicit On

#End Region

Namespace AdminInfo.Counter.Parameter
	''' <summary>
	''' [クラス] 
	''' CModeCounterInfoのコレクション
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV61.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' The getter casts whatever the inner list holds at index; an index outside 0 to Count-1
        ''' raises ArgumentOutOfRangeException from CollectionBase.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return CType(Me.List.Item(index), CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                Me.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CModeCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' [関数] 
        ''' インスタンスのコピーを返します。(ディープコピー)
        ''' </summary>
        ''' <returns>CModeCounterInfoListクラス(ディープコピーインスタンス)</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CModeCounterInfoList

            Dim oInstance As New CModeCounterInfoList
            For ii As Integer = 0 To Me.Count - 1
                ' Items are cloned rather than shared, so changing an item in the copy leaves this
                ' list untouched.
                oInstance.Add(Me.Item(ii).Copy)
            Next ii

            Return oInstance

        End Function

        ''' <summary>
        ''' [関数] 
        ''' インスタンスの同値性を判定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>true:等しい</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean

            ' A Nothing argument counts as unequal rather than as an error, and two empty lists
            ' are equal because the loop then runs zero times.
            If objInfo Is Nothing Then
                Return False
            End If
            If Not (objInfo.Count = Me.Count) Then
                Return False
            End If

            For ii As Integer = 0 To Me.Count - 1

                If Not (objInfo.Item(ii).Equals(Me.Item(ii))) Then
                    Return False
                End If

            Next ii

            Return True

        End Function


	End Class

End Namespace
