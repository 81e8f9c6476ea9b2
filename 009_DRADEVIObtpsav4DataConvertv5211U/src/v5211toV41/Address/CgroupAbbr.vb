Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV41.Common

Namespace v5211toV41.Address

    ''' <summary>CGroupAbbrデータ変換クラス</summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' データコンテナ変換処理(DataContainer→DataObject)
        ''' </summary>
        ''' <param name="sourceList">変換元データコンテナ</param>
        ''' <returns>変換データオブジェクトList</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CGroupAbbrCollection) As DataObjectV41.Device.Address.CGroupAbbrCollection


            '結果格納リスト
            Dim dest As New DataObjectV41.Device.Address.CGroupAbbrCollection()

            '変換処理
            For Each item As DataObjectV5211.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(item))
            Next

            Return dest

        End Function

        ''' <summary>
        ''' データコンテナ変換処理(DataContainer→DataObject)
        ''' </summary>
        ''' <param name="source">変換元データコンテナ</param>
        ''' <returns>変換データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CGroupAbbr) As DataObjectV41.Device.Address.CGroupAbbr

            'Create Result
            Dim dest As New DataObjectV41.Device.Address.CGroupAbbr()

            'Set Default Value
            dest.SetDefault(True)

            '変換処理
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            'AbbrList
            dest.AbbrNoList = New DataObjectV41.Device.Address.Parameter.CAbbrNoList()
            For Each item As String In source.AbbrNoList
                ' The member list is rebuilt as a new v4.1 list and filled with the source entries
                ' as strings, in source order, so the destination does not hold the source list
                ' object. An empty source list gives an empty list.
                dest.AbbrNoList.Add(item)
            Next

            dest.Model = source.Model
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class 'Class CGroupAbbr

End Namespace
