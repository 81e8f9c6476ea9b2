''' ************************************************************************************************
''' <summary>
'''		装置詳細情報を表します。
''' </summary>
''' <remarks>
''' <para>Created     2011/02/23</para>
''' <para>Updated     2013/06/20 AR#8863</para>
''' </remarks>
''' ************************************************************************************************
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV521.Device")> _
Public Class CDeviceAdminInfo

#Region "Field"

#End Region

#Region "Property"

    ''' *******************************************************************************
    ''' <summary>
    '''		装置状態情報を取得または設定します。
    ''' </summary>
    ''' <value>
    '''		設定する装置状態情報
    ''' </value>
    ''' <returns>
    '''		装置状態情報
    ''' </returns>
    ''' *******************************************************************************
    Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo

    ''' *******************************************************************************
    ''' <summary>
    '''		カウンター情報を取得または設定します。
    ''' </summary>
    ''' <value>
    '''		設定するカウンター情報
    ''' </value>
    ''' <returns>
    '''		カウンター情報
    ''' </returns>
    ''' *******************************************************************************
    Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo


    ''' *******************************************************************************
    ''' <summary>
    '''     ストレージ詳細情報を取得または設定します。
    ''' </summary>
    ''' <value>設定するストレージ詳細情報</value>
    ''' <returns>ストレージ詳細情報</returns>
    ''' *******************************************************************************
    Public Property StorageInf() As AdminInfo.CStorageInf

    ''' *******************************************************************************
    ''' <summary>
    '''     TBS証明書情報を取得または設定します。
    ''' </summary>
    ''' <value>設定するTBS証明書情報</value>
    ''' <returns>TBS証明書情報</returns>
    ''' *******************************************************************************
    Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf

    ''' *******************************************************************************
    ''' <summary>
    '''     消耗品一覧情報を取得または設定します。
    ''' </summary>
    ''' <value>設定する消耗品一覧情報</value>
    ''' <returns>消耗品一覧情報</returns>
    ''' *******************************************************************************
    Public Property ConsumableList() As AdminInfo.CConsumableList


    ''' *******************************************************************************
    ''' <summary>
    '''     装置部品の状態情報を取得または設定します。
    ''' </summary>
    ''' <value>設定する装置部品の状態情報</value>
    ''' <returns>装置部品の状態情報</returns>
    ''' *******************************************************************************
    Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus

    ''' *******************************************************************************
    ''' <summary>
    '''     ジョブ制限名称一覧情報を取得または設定します。
    ''' </summary>
    ''' <value>設定するジョブ制限名称一覧情報</value>
    ''' <returns>ジョブ制限名称一覧情報</returns>
    ''' *******************************************************************************
    Public Property EnableFunctionInfo() As AdminInfo.CEnableFunctionInfo

    ''' *******************************************************************************
    ''' <summary>
    '''     HDD暗号化情報を取得または設定します。
    ''' </summary>
    ''' <value>設定するHDD暗号化情報</value>
    ''' <returns>HDD暗号化情報</returns>
    ''' *******************************************************************************
    Public Property EnableFunctionInfo2() As AdminInfo.CEnableFunctionInfo2

#End Region

#Region "Constuctor"
    ''' ****************************************************************************************
    ''' <summary>
    '''     コンストラクタ（<see cref="CDeviceAdminInfo"/> 初期化）
    ''' </summary>
    ''' ****************************************************************************************
    Public Sub New()
        ' Each of the eight members gets its own fresh instance, so Copy and Equals can use them
        ' without a Nothing check. With XmlSerializer, each public property maps to an element
        ' named after it, so these property names also fix the XML shape.
        StatusInfo = New AdminInfo.CDeviceStatusInfo
        CounterInfo = New AdminInfo.CDeviceCounterInfo
        StorageInf = New AdminInfo.CStorageInf
        TbsCertificateInf = New AdminInfo.CTbsCertificateInf
        ConsumableList = New AdminInfo.CConsumableList
        DevicePartStatus = New AdminInfo.CDevicePartStatus
        ' EnableFunctionInfo and EnableFunctionInfo2 are different types held side by side, and
        ' both are created, copied and compared like the other members.
        EnableFunctionInfo = New AdminInfo.CEnableFunctionInfo
        EnableFunctionInfo2 = New AdminInfo.CEnableFunctionInfo2
    End Sub
#End Region

#Region "Methods"

    ''' ****************************************************************************************
    ''' <summary>
    '''     インスタンスのコピーを作成します。
    ''' </summary>
    ''' <returns>コピーした <see cref="CDeviceAdminInfo"/></returns>
    ''' ****************************************************************************************
    Public Function Copy() As CDeviceAdminInfo

        ' New CDeviceAdminInfo fills every member with an empty instance first. The With block
        ' then overwrites all eight, so the returned object holds only values produced from this
        ' object's members.
        Copy = New CDeviceAdminInfo

        With Copy
            ' Each member is duplicated by its own Copy, which decides how deep the copy goes. A
            ' Nothing member in this object throws NullReferenceException.
            .StatusInfo = Me.StatusInfo.Copy()
            .CounterInfo = Me.CounterInfo.Copy()
            .StorageInf = Me.StorageInf.Copy()
            .TbsCertificateInf = Me.TbsCertificateInf.Copy()
            .ConsumableList = Me.ConsumableList.Copy()
            .DevicePartStatus = Me.DevicePartStatus.Copy()
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy()
            ' A new property needs a line here as well as in the constructor and in Equals.
            ' Otherwise copies hold only its empty default, and comparisons ignore it.
            .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy()
        End With

    End Function

    ''' ****************************************************************************************
    ''' <summary>
    '''     データを比較する
    ''' </summary>
    ''' <returns>一致する場合は True</returns>
    ''' ****************************************************************************************
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean

        ' objInfo must not be Nothing, because its members are read inside the With block without
        ' a check.
        With objInfo
            ' Comparison runs in declaration order and stops at the first member whose Equals
            ' reports a difference. A mismatch in StatusInfo, for example, returns False without
            ' looking at the other seven.
            If Not StatusInfo.Equals(.StatusInfo) Then
                Return False
            ElseIf Not CounterInfo.Equals(.CounterInfo) Then
                Return False
            ElseIf Not StorageInf.Equals(.StorageInf) Then
                Return False
            ElseIf Not TbsCertificateInf.Equals(.TbsCertificateInf) Then
                Return False
            ElseIf Not ConsumableList.Equals(.ConsumableList) Then
                Return False
            ElseIf Not DevicePartStatus.Equals(.DevicePartStatus) Then
                Return False
            ElseIf Not EnableFunctionInfo.Equals(.EnableFunctionInfo) Then
                Return False
            ElseIf Not EnableFunctionInfo2.Equals(.EnableFunctionInfo2) Then
                Return False
            End If
        End With

        ' Reached only when all eight members matched, so two separate objects with equal members
        ' compare as True.
        Return True

    End Function

#End Region

End Class
