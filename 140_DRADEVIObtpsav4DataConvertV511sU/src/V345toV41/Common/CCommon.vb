' Translates an edit-state value from the V345 device enumeration to its V41 counterpart by
' matching members by name, so the two enums need not share numeric values.
Option Explicit On
Option Strict On

Imports NewDVCLS = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DVCLS = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine

Namespace V345toV41.Common

    Public Class CCommon

        ''' <summary>
        ''' Convert an edit flag of the source version to the destination version.
        ''' </summary>
        ''' <param name="objEditFlag">edit flag of the source version</param>
        ''' <returns>edit flag of the destination version</returns>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DVCLS.EEditFlag) As NewDVCLS.EEditFlag
            ' Never assigned, so it keeps the enum default of zero.
            Dim objRes As NewDVCLS.EEditFlag

            ' Seven members are mapped here; a member added to the source enum needs its own Case.
            Select Case objEditFlag
                Case DVCLS.EEditFlag.Modified
                    Return NewDVCLS.EEditFlag.Modified
                Case DVCLS.EEditFlag.Appended
                    Return NewDVCLS.EEditFlag.Appended
                Case DVCLS.EEditFlag.Deleted
                    Return NewDVCLS.EEditFlag.Deleted
                Case DVCLS.EEditFlag.Registered
                    Return NewDVCLS.EEditFlag.Registered
                Case DVCLS.EEditFlag.NotRegistered
                    Return NewDVCLS.EEditFlag.NotRegistered
                Case DVCLS.EEditFlag.OnError
                    Return NewDVCLS.EEditFlag.OnError
                Case DVCLS.EEditFlag.OnErrorDuplicate
                    Return NewDVCLS.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only when the input matches no Case, such as an undefined cast integer, and
            ' then yields the V41 value zero.
            Return objRes
        End Function

    End Class

End Namespace
