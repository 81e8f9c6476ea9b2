Namespace V322toV23.UserAuth
''' <summary>
''' Lớp chuyển đổi dữ liệu xác nhận người sử dụng giữa phiên bản V322 với V23
''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Tạo bảng chuyển đổi dữ liệu xác nhận người sử dụng giữa phiên bản V322 và V23
        ''' </summary>
        ''' <param name="sourceList">Bảng xác nhận người sử dụng phiên bản V322</param>
        ''' <returns>Bảng xác nhận người sử dụng phiên bản V23</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV322.Device.UserAuth.CUserInfoCollection) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' Every method in this class converts in two hops, V322 to V40 and then V40 to V23.
            ' Changes to either hop affect the result here.
            Dim _data40 As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection = V322toV40.UserAuth.CUser.CreateCollection(sourceList)
            Dim _ReturnValue As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = V40toV23.UserAuth.CUser.CreateCollection(_data40)
            Return _ReturnValue
        End Function
        ''' <summary>
        ''' Chuyển đổi dữ liệu xác nhận người sử dụng giữa phiên bản V322 và V23
        ''' </summary>
        ''' <param name="sourceList">Bảng xác nhận người sử dụng phiên bản V322</param>
        ''' <param name="destList">Bảng xác nhận người sử dụng phiên bản V23</param>
        ''' <param name="intStartIndex">Vị trí xác nhận người sử dụng được chuyển sang</param>
        ''' <returns>Số lần chuyển</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is converted to V40 before any item is moved. The count
            ' returned and where items land in destList from intStartIndex both come from
            ' V40toV23.MoveCollection.
            Dim _data40 As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection = V322toV40.UserAuth.CUser.CreateCollection(sourceList)
            Dim _ReturnValue As Integer = V40toV23.UserAuth.CUser.MoveCollection(_data40, destList, intStartIndex)
            Return _ReturnValue
        End Function
        ''' <summary>
        ''' Chuyển đổi dữ liệu xác nhận người sử dụng giữa phiên bản V322 và V23
        ''' </summary>
        ''' <param name="source">Xác nhận người sử dụng phiên bản V322</param>
        ''' <param name="dest">Xác nhận người sử dụng phiên bản V23</param>
        ''' <returns>Xác nhận người sử dụng phiên bản V23</returns>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV322.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo) As v2.DataObjectV23.Device.UserAuth.CUserInfo
            ' Nothing is passed as the intermediate destination, and only the second hop receives
            ' dest. Because dest is ByVal here, a replacement object made by the callee does not
            ' reach the caller, so read the return value.
            Dim _data40 As v4.DataObjectV40.Device.UserAuth.CUserInfo = V322toV40.UserAuth.CUser.ConvertItem(source, Nothing)
            Dim _ReturnValue As v2.DataObjectV23.Device.UserAuth.CUserInfo = V40toV23.UserAuth.CUser.ConvertItem(_data40, dest)
            Return _ReturnValue
        End Function

        ''' <summary>
        ''' Chuyển đổi thiết lập xác nhận người sử dụng giữa phiên bản V322 và V23
        ''' </summary>
        ''' <param name="source">Thiết lập xác nhận người sử dụng phiên bản V322</param>
        ''' <param name="dest">Thiết lập xác nhận người sử dụng sử dụng phiên bản V23</param>
        ''' <returns>Thiết lập xác nhận người sử dụng phiên bản V23</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim _source As v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting = source
            ' The V40 step gets Nothing as its destination. Only the final step sees dest, so read
            ' the outcome from the return value.
            Dim _data40 As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting = V322toV40.UserAuth.CUser.ConvertAuthUserSetting(_source, Nothing)
            Dim _ReturnValue As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = V40toV23.UserAuth.CUser.ConvertAuthUserSetting(_data40, dest)
            Return _ReturnValue
        End Function
        ''' <summary>
        ''' Chuyển đổi bộ đếm được sử dụng giữa phiên bản V322 và V23
        ''' </summary>
        ''' <param name="source">Bộ đếm được sử dụng phiên bản V322</param>
        ''' <param name="dest">Bộ đếm được sử dụng phiên bản V23</param>
        ''' <returns>Bộ đếm được sử dụng phiên bản V23</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim _source As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter = source
            ' This follows the same two-hop pattern as ConvertAuthUserSetting: V322 to V40 with no
            ' destination, then V40 to V23 into dest.
            Dim _data40 As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = V322toV40.UserAuth.CUser.ConvertTypeCounter(_source, Nothing)
            Dim _ReturnValue As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V40toV23.UserAuth.CUser.ConvertTypeCounter(_data40, dest)
            Return _ReturnValue
        End Function
        ''' <summary>
        ''' Chuyển đổi dữ liệu kich thước đếm được sử dụng giữa phiên bản V322 và V23
        ''' </summary>
        ''' <param name="source">Bộ đếm kích thước được sử dụng phiên bản V322</param>
        ''' <param name="dest">Bộ đếm kích thước được sử dụng phiên bản V23</param>
        ''' <returns>Bộ đếm kích thước được sử dụng phiên bản V23</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim _source As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter = source
            ' This follows the same two-hop pattern, with the size counter going through V40
            ' before it reaches dest.
            Dim _data40 As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = V322toV40.UserAuth.CUser.ConvertSizeCounter(_source, Nothing)
            Dim _ReturnValue As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V40toV23.UserAuth.CUser.ConvertSizeCounter(_data40, dest)
            Return _ReturnValue
        End Function
    End Class
End Namespace
