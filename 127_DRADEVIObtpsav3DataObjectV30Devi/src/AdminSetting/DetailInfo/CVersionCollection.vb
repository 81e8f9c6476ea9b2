' Typed list of CVersion entries built on CollectionBase and used as
' CDeviceGeneralInfo.VersionList. Copy clones every entry and Equals compares entries pairwise by
' index, so both depend on CVersion's Copy and Equals.
Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' バージョン情報のデータコレクションクラスです。
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo")> _
     Public Class CVersionCollection
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As CVersion
            Get
                ' An index outside 0 to Count - 1 makes the underlying list throw
                ' ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), CVersion)
            End Get
            Set(ByVal Value As CVersion)
                MyBase.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CVersion) As Integer
            Return MyBase.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CVersion) As Integer
            ' IndexOf, Contains and Remove match items through Object.Equals; CVersion's Equals
            ' takes a CVersion and does not override that, so only the same instance is found.
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CVersion)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CVersion)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CVersion) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' データー複製処理
        ''' </summary>
        ''' <returns>複製本体</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CVersionCollection
            Dim objCopy As New CVersionCollection

            ' For an empty collection the loop runs zero times; each entry goes through
            ' CVersion.Copy, so the new list holds new objects in the same order.
            For i As Integer = 0 To Me.Count() - 1
                objCopy.Add(Me(i).Copy())
            Next

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <returns>一致時：True/不一致時：False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CVersionCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Counts are checked first, so lists of different length fail before any entry is
            ' read.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                With objInfo
                    ' Entries are matched by position, so [A, B] against [B, A] returns False.
                    If Not .Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                End With
            Next
            Return True
        End Function
    End Class


End Namespace
