' Converts V322 authentication settings and Active Directory domain info to V23. Each method
' chains the V322toV40 converter into the V40toV23 converter, and no state is kept between calls.
Imports fromV22 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports fromV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports fromV40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V322toV23.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' オブジェクトをコンバートします
    ''' </summary>
    ''' <param name="source">コンバート元</param>
    ''' <param name="dest">コンバート先</param>
    ''' <returns>コンバート先</returns>
    ''' <history>2010/09/09 V22 変更</history>
    Public Shared Function ConvertItem(ByVal source As fromV322.Device.UserAuth.CAuthSetting, ByRef dest As fromV22.Device.UserAuth.CAuthSetting) As fromV22.Device.UserAuth.CAuthSetting
        ' The V40 step receives Nothing as its destination. The caller's ByRef dest is passed only
        ' to the final step and is not created here when it is Nothing.
        Dim _old As fromV40.Device.UserAuth.CAuthSetting = V322toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        Return V40toV23.UserAuth.CAuthSetting.ConvertItem(_old, dest)
    End Function
    ''' <summary>
    ''' ソースのリストをデストのリストにコンバートします
    ''' </summary>
    ''' <param name="source">ソースリスト</param>
    ''' <returns>デストリスト</returns>
    ''' <history>2010/09/09 V22 変更</history>
    Public Shared Function ConvertList(ByVal source As fromV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As fromV22.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Despite the parameter name, the argument is a single CActiveDirectoryDomainInfo. It is
        ' converted through its V40 form without any destination object.
        Return V40toV23.UserAuth.CAuthSetting.ConvertList(V322toV40.UserAuth.CAuthSetting.ConvertList(source))
    End Function


End Class
End Namespace
