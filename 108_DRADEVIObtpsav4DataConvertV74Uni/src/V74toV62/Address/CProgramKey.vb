Namespace V74toV62.Address
''' <summary>
''' Class of the ProgramKey.
''' </summary>
''' =======================================================================
Public Class CProgramKey

#Region "Constant and Delegate Definitions ======================================="

#End Region

#Region "Member variable Definitions============================================="

#End Region

#Region "Constractor & Destructor Definitions ==================================="


#End Region

#Region "Methods Definitions ==================================================="

#Region "Conversion of the data model"

    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' data conversion of source to destination type.
    ''' </summary>
    ''' <param name="sourceList">Source of the conversion.</param>
    ''' <returns>Conversion destination data.</returns>
    ''' -----------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) As DataObjectV62.Device.Address.CProgramKeyCollection

        ' One destination key per source key, in the same order. Nothing is filtered out here.
        Dim destList As DataObjectV62.Device.Address.CProgramKeyCollection
        destList = New DataObjectV62.Device.Address.CProgramKeyCollection()
        For Each source As DataObjectV74.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next
        Return destList

    End Function
    ''' <summary>
    ''' data conversion of source to destination type.
    ''' </summary>
    ''' <param name="source">Source of the conversion.</param>
    ''' <returns>Conversion destination data.</returns>
    Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey _
                                    ) As DataObjectV62.Device.Address.CProgramKey
        Dim objDest As Object
        Dim dest As New DataObjectV62.Device.Address.CProgramKey()
        ' Defaults go in first, so any member the reflection transfer does not fill keeps its
        ' default value.
        dest.SetDefault(True)

        'CProgramKey
        objDest = dest
        CTransferByReflection.Transfer(source, objDest)
        ' Set after the transfer, so this mapped flag always replaces whatever the transfer wrote
        ' to EditFlag.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function
#End Region

#End Region

End Class
End Namespace
