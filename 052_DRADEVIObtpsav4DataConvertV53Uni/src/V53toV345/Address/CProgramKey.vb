' Converts CProgramKey entries from V53 to V345. The collection overload feeds each source
' element, in order, through the single-item overload into a new V345 collection. That overload
' defaults the destination and hands the source and destination to CTransferByReflection.Transfer.
' It then sets the edit flag explicitly, because the two versions use separate enum types.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV345.Common

Namespace V53toV345.Address

    Public Class CProgramKey

#Region "Methods"

        ''' <summary>
        ''' DataObjectV53.Device.Address.CProgramKeyCollection to DataObjectV345.Device.Address.CProgramKeyCollection
        ''' </summary>
        ''' <param name="sourceList">DataObjectV53.Device.Address.CProgramKeyCollection</param>
        ''' <returns>DataObjectV345.Device.Address.CProgramKeyCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV345.Device.Address.CProgramKeyCollection

            ' The result is a new collection of the same length and order as sourceList;
            ' sourceList must be non-null.
            Dim newList As New DataObjectV345.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV53.Device.Address.CProgramKey In sourceList
                newList.Add(Convert(source))
            Next
            Return newList

        End Function

        ''' <summary>
        ''' DataObjectV53.Device.Address.CProgramKey to DataObjectV345.Device.Address.CProgramKey
        ''' </summary>
        ''' <param name="source">DataObjectV53.Device.Address.CProgramKey</param>
        ''' <returns>DataObjectV345.Device.Address.CProgramKey</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV345.Device.Address.CProgramKey

            Dim dest As New DataObjectV345.Device.Address.CProgramKey
            dest.SetDefault(True)

            ' Transfer runs after SetDefault, so whatever it assigns overrides the defaults and
            ' anything it leaves keeps them.
            CTransferByReflection.Transfer(source, CObj(dest))

            '編集フラグ更新
            dest.EditFlag() = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
#End Region

    End Class
End Namespace
