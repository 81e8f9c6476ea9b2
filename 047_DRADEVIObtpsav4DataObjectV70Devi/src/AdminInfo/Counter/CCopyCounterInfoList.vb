' Keeps an ordered list of Parameter.CCopyCounterInfo items with a deep Copy, an order-sensitive
' Equals and a lookup by counter type. The lookup turns an ETotalCopyCounterType member into its
' name with ToString and returns the count of the first item whose Type text matches. Enum member
' names and item Type strings must therefore agree exactly.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
#Region " CCopyCounterInfoList "
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits CollectionBase

#Region " Collection "
        Default Public Property Item(ByVal Index As Integer) As Parameter.CCopyCounterInfo
            Get
                Return CType(MyBase.List(Index), Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CCopyCounterInfo)
                MyBase.List(Index) = Value
            End Set
        End Property

        Public Function Add(ByVal Value As Parameter.CCopyCounterInfo) As Integer
            Return MyBase.List.Add(Value)
        End Function

        Public Function IndexOf(ByVal Value As Parameter.CCopyCounterInfo) As Integer
            Return MyBase.List.IndexOf(Value)
        End Function

        Public Sub Insert(ByVal Index As Integer, ByVal Value As Parameter.CCopyCounterInfo)
            MyBase.List.Insert(Index, Value)
        End Sub
        Public Sub Remove(ByVal Value As Parameter.CCopyCounterInfo)
            MyBase.List.Remove(Value)
        End Sub
        Public Function Contains(ByVal Value As Parameter.CCopyCounterInfo) As Boolean
            Return MyBase.List.Contains(Value)
        End Function

        Public Function Copy() As CCopyCounterInfoList
            Dim objResult As New CCopyCounterInfoList()
            For i As Integer = 0 To Me.Count - 1
                ' Each item is copied through its Copy, so the new list holds new item objects in
                ' the same order.
                objResult.Add(Me(i).Copy)
            Next

            Return objResult
        End Function
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            ' A Nothing argument or a different count gives False. Otherwise items are compared
            ' pairwise by index, so order matters.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If objInfo(i).Equals(Me(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
        ''' <summary>
        ''' The member names are the text matched against item Type in GetByType, so renaming a
        ''' member changes which items it finds.
        ''' </summary>
        Public Enum ETotalCopyCounterType
            BwTotal
            FullColorTotal
            MonoColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            MonoColorLarge
            BiColorLarge
        End Enum

        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            ' Enum ToString yields the member name; for example, ETotalCopyCounterType.BwLarge
            ' gives "BwLarge".
            Dim sTempType As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1
                If Me(i).Type.Equals(sTempType) Then
                    ' Only the first matching item counts; later items with the same Type are
                    ' ignored.
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next
            ' -1 means no item had that Type, which callers must tell apart from a real count of
            ' 0.
            Return -1
        End Function

#End Region

    End Class
#End Region

End Namespace
