Namespace BackupOpSpPh10.MfpData
''' <summary>
''' This is a typed list of backup entries. Duplicates and Nothing are accepted.
''' </summary>
Public Class MfpInfoList
    Inherits CollectionBase

#Region " Public Property Item 定義 "

    ''' <summary>
    ''' インデックスによる検索
    ''' </summary>
    ''' <param name="index">インデックス</param>
    Default Public Property Item(ByVal index As Integer) As MfpInfo
        Get
            Return CType(List.Item(index), MfpInfo)
        End Get
        Set(ByVal Value As MfpInfo)
            List.Item(index) = Value
        End Set
    End Property

#End Region

#Region " Public Function定義 "

#Region " Add "
    ''' <summary>
    ''' Add
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <returns>Integer</returns>
    Public Function Add(ByVal value As MfpInfo) As Integer

        ' The return value is the position in the list.
        Add = List.Add(value)

    End Function
#End Region

#Region " IndexOf "
    ''' <summary>
    ''' IndexOf
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <returns>Integer</returns>
    Public Function IndexOf(ByVal value As MfpInfo) As Integer

        ' MfpInfo does not override Equals, so IndexOf, Contains and Remove match by reference
        ' only.
        IndexOf = List.IndexOf(value)

    End Function
#End Region

#Region " Insert "
    ''' <summary>
    ''' Insert
    ''' </summary>
    ''' <param name="index">インデックス</param>
    ''' <param name="value">値</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As MfpInfo)

        List.Insert(index, value)

    End Sub
#End Region

#Region " Remove "
    ''' <summary>
    ''' Remove
    ''' </summary>
    ''' <param name="value">値</param>
    Public Sub Remove(ByVal value As MfpInfo)

        ' Removing an entry that is not in the list does nothing.
        List.Remove(value)

    End Sub
#End Region

#Region " Contains "
    ''' <summary>
    ''' Contains
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <returns>Boolean</returns>
    Public Function Contains(ByVal value As MfpInfo) As Boolean
        Contains = List.Contains(value)
    End Function
#End Region

#End Region
End Class
End Namespace
