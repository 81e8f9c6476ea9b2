' Converts V41 program key entries into V72 ones. The collection overload maps each entry in
' source order through the item overload, which applies V72 defaults, copies properties with
' CTransferByReflection and then maps the edit flag.
Option Strict On
Option Explicit On
Imports OBJV41A = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports OBJV72A = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address

Namespace V41toV72.Address

    Public Class CProgramKey

        ''' <summary>
        ''' CProgramKeyCollectionをDV41 → DV72対応へ変換する。
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks>重複チェックを行わない。</remarks>
        Public Shared Function Convert(ByVal sourceList As OBJV41A.CProgramKeyCollection) As OBJV72A.CProgramKeyCollection

            ' An empty source collection gives an empty result.
            Dim listConverted As New OBJV72A.CProgramKeyCollection

            For Each source As OBJV41A.CProgramKey In sourceList

                listConverted.Add(Convert(source))

            Next

            Return listConverted

        End Function

        ''' <summary>
        ''' CProgramKeyをDV41→DV72対応版へ変換する。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks>生成後、DefaultセットしてからSourceのプロパティをCopyする。</remarks>
        Public Shared Function Convert(ByVal source As OBJV41A.CProgramKey) As OBJV72A.CProgramKey

            Dim dest As New OBJV72A.CProgramKey
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            ' Assigned after Transfer, so the translated flag replaces any value the transfer
            ' wrote.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
