' Converts user authentication settings from the V42 model to the V32 model through
' DataConvertV42.UnityToUnity.V42toV32.UserAuth.CAuthSetting. ConvertItem converts the main
' setting object into a caller-supplied destination. ConvertList converts the Active Directory
' domain info object and returns a new V32 one.
Imports System.linq
Imports DRADEVIO.bt.psa.v3

Namespace V42toV32.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' アイテム変換一次処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting, _
                                                      ByRef dest As DataObjectV32.Device.UserAuth.CAuthSetting) As DataObjectV32.Device.UserAuth.CAuthSetting

            ' dest is ByRef and handed on ByRef, so the caller sees any instance the delegated
            ' method puts in its place.
            Dim objResult As DataObjectV32.Device.UserAuth.CAuthSetting = DataConvertV42.UnityToUnity.V42toV32.UserAuth.CAuthSetting.ConvertItem(source, dest)

            Return objResult

        End Function

        ''' <summary>
        ''' リスト変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Despite its name, this converts a single CActiveDirectoryDomainInfo object rather
            ' than a collection, and returns the V32 object produced by the delegated method.
            Dim dest As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV42.UnityToUnity.V42toV32.UserAuth.CAuthSetting.ConvertList(source)

            Return dest

        End Function
        
    End Class
End Namespace
