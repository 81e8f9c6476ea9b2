' Holds one result record: a status value, the choice made at the over-limit list prompt, a device
' data object and the automatic name conversion flags. Both object fields start as fresh
' instances, so a new CResult can be read and copied without any setup. Copy builds a separate
' record by copying the two enum values and calling the Copy of each held object.
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Data.Info
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant.Fixed

Namespace Data
    ''' <summary>
    ''' 取り扱う結果データを保持するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CResult
        Private myStatus As EStatus
        Private myLimitListSelect As ELimitListSelect
        ''' <summary>
        ''' Created eagerly so DataObject is not Nothing on a new record; Copy below calls
        ''' DataObject.Copy without a check.
        ''' </summary>
        Private myDataObject As New DRADEVIO.bt.psa.v2.DataObject.CDevice
        ''' <summary>
        ''' Created eagerly like the device object; if the setter is given Nothing, Copy throws a
        ''' NullReferenceException when it calls AbbrAutoChange.Copy.
        ''' </summary>
        Private myAbbrAutoChange As New CAbbrAutoChange

        ''' <summary>
        ''' 結果
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property Status() As EStatus
            Get
                Return myStatus
            End Get
            Set(ByVal value As EStatus)
                myStatus = value
            End Set
        End Property

        ''' <summary>
        ''' リミット超過のリスト選択の結果
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property LimitListSelect() As ELimitListSelect
            Get
                Return myLimitListSelect
            End Get
            Set(ByVal value As ELimitListSelect)
                myLimitListSelect = value
            End Set
        End Property

        ''' <summary>
        ''' 結果データ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Property DataObject() As DRADEVIO.bt.psa.v2.DataObject.CDevice
            Get
                Return myDataObject
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.DataObject.CDevice)
                myDataObject = value
            End Set
        End Property

        ''' <summary>
        ''' 自動変換情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property AbbrAutoChange() As CAbbrAutoChange
            Get
                Return myAbbrAutoChange
            End Get
            Set(ByVal value As CAbbrAutoChange)
                myAbbrAutoChange = value
            End Set
        End Property

        ''' <summary>
        ''' 結果をコピーします。
        ''' </summary>
        ''' <returns>コピーした結果</returns>
        ''' <remarks>
        ''' </remarks>
        Friend Function Copy() As CResult
            Dim newResult As New CResult
            With newResult
                ' Enum values are copied by value, so later changes to Status or LimitListSelect
                ' on either record do not affect the other.
                .Status = Status
                .LimitListSelect = LimitListSelect
                .DataObject = DataObject.Copy
                ' CAbbrAutoChange.Copy returns a new object with the three flags copied, so the
                ' new result does not share its conversion flags with this one.
                .AbbrAutoChange = AbbrAutoChange.Copy
            End With
            Return newResult
        End Function
    End Class
End Namespace
