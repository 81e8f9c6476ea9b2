' Converts user-authentication settings and Active Directory domain info from V511s to V2.0 by
' passing each value through the V30 and V23 converters in turn. Only the final V23-to-V20 step
' sees the caller's destination. The intermediate steps always get Nothing, so each builds a new
' object that is thrown away once the next step has read it.
Imports v2OBJ = DRADEVIO.bt.psa.v2.DataObject
Imports v23OBJ = DRADEVIO.bt.psa.v2.DataObjectV23
Imports v4OBJ = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports v23CNV = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity


Namespace V511stoV20.UserAuth

    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As v4OBJ.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v2OBJ.Device.UserAuth.CAuthSetting) As v2OBJ.Device.UserAuth.CAuthSetting
            Dim retV23 As v23OBJ.Device.UserAuth.CAuthSetting
            Dim retV20 As v2OBJ.Device.UserAuth.CAuthSetting

            ' Both intermediate conversions receive Nothing as their destination, so neither can
            ' write into an object the caller owns.
            retV23 = V30toV23.UserAuth.CAuthSetting.ConvertItem(V511stoV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)
            ' dest is passed on ByRef, so whether it is filled in place or replaced is decided by
            ' the V23-to-V20 converter.
            retV20 = v23CNV.V23toV20.UserAuth.CAuthSetting.ConvertItem(retV23, dest)

            Return retV20
        End Function

        ''' <summary>
        ''' Takes a single domain-info parameter object rather than a collection, and has no
        ''' destination argument. The result is always newly produced by the chain.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v4OBJ.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2OBJ.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim retV23 As v23OBJ.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim retV20 As v2OBJ.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            retV23 = V30toV23.UserAuth.CAuthSetting.ConvertList(V511stoV30.UserAuth.CAuthSetting.ConvertList(source))
            retV20 = v23CNV.V23toV20.UserAuth.CAuthSetting.ConvertList(retV23)

            Return retV20
        End Function
    End Class

End Namespace
