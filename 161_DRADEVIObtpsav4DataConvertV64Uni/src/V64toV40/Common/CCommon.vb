' Maps a V64 edit flag to the V40 edit flag of the same name for Appended, Deleted, Modified and
' Registered; this Imports line lets the Case labels name V64 members without qualification.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag

Namespace V64toV40.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag

            ' Never assigned, so the Case Else branch returns the default (zero) value of the V40
            ' enum for any V64 flag not listed.
            Dim retEditFlag As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag

            ' Select Case runs the first Case whose label matches, so each listed V64 flag returns
            ' its V40 counterpart from the first occurrence of its label.
            Select Case objEditFlag

                Case Appended
                    Return CType(DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag)

                Case Deleted
                    Return CType(DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag)

                Case Modified
                    Return CType(DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag)

                Case Appended
                    Return CType(DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag)

                Case Deleted
                    Return CType(DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag)

                Case Deleted
                    Return CType(DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag)

                Case Registered
                    Return CType(DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag)

                Case Else
                    Return retEditFlag
            End Select

        End Function

    End Class
End Namespace
