' Describes one device and exposes it through IDevice: six identifying strings plus six
' sub-objects covering three device-data sets, admin info, version info and constraints. Copy
' rebuilds the object by calling each sub-object's Copy, and Clone returns that same result.
' Equals compares the strings and then each sub-object through its own Equals. The WhatIsMy
' methods turn text stored in DeviceData into enum values with fixed fallbacks. The Get...Count
' methods read entry counts from DeviceDataB02's address collections and return 0 when any link is
' missing.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Namespace Global.DRADEVIO.bt.psa.v3.DataObjectV30
    ''' <summary>
    ''' The XmlType attribute places this type in the "DataObject" XML namespace, so serialized data
    ''' is written and matched under that string.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements bt.psa.v2.DataObject.IDevice


#Region "フィールド"
        ''' <summary>
        ''' モデル名
        ''' </summary>
        ''' <remarks></remarks>
        Private myModelName As String = ""
        ''' <summary>
        ''' IPアドレス
        ''' </summary>
        ''' <remarks></remarks>
        Private myHostAddress As String = ""
        ''' <summary>
        ''' MACアドレス
        ''' </summary>
        ''' <remarks></remarks>
        Private myMacAddress As String = ""
        ''' <summary>
        ''' Every string field starts as an empty string rather than Nothing, which Equals relies on
        ''' when it calls Equals on this instance's values. A setter given Nothing makes Equals
        ''' raise NullReferenceException at that property.
        ''' </summary>
        Private mySysObjectId As String = ""
        ' <summary>
        ' SysName
        ' </summary>
        ' <remarks></remarks>
        Private mySysName As String = ""
        ''' <summary>
        ''' FWバージョン
        ''' </summary>
        ''' <remarks></remarks>
        Private myFWVersion As String = ""

        ''' <summary>
        ''' デバイスデータ
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceData As New CDeviceData
        ''' <summary>
        ''' デバイスデータB01
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceDataB01 As New CDeviceData
        ''' <summary>
        ''' デバイスデータB02
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceDataB02 As New CDeviceData
        ''' <summary>
        ''' Device管理用
        ''' </summary>
        ''' <remarks></remarks>
        Private myAdminDeviceInfo As New CDeviceAdminInfo
        ''' <summary>
        ''' デバイス設定情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceVersionInf As New CDeviceVersionInf

        ''' <summary>
        ''' 機器制約情報
        ''' </summary>
        Private myConstraintsDataList As New CConstraintsDataList

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' モデル名プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ModelName() As String Implements bt.psa.v2.DataObject.IDevice.ModelName
            Get
                ' Getters and setters pass values through as given, with no trimming or
                ' validation, and the IDevice members map straight onto these fields.
                Return myModelName
            End Get
            Set(ByVal value As String)
                myModelName = value
            End Set
        End Property
        ''' <summary>
        ''' IPアドレスプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HostAddress() As String Implements bt.psa.v2.DataObject.IDevice.HostAddress
            Get
                Return myHostAddress
            End Get
            Set(ByVal value As String)
                myHostAddress = value
            End Set
        End Property
        ''' <summary>
        ''' MACアドレスプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MacAddress() As String Implements bt.psa.v2.DataObject.IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property
        Public Property SysObjectId() As String Implements bt.psa.v2.DataObject.IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal value As String)
                mySysObjectId = value
            End Set
        End Property
        Public Property SysName() As String Implements bt.psa.v2.DataObject.IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal value As String)
                mySysName = value
            End Set
        End Property

        ''' <summary>
        ''' FWバージョンプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FWVersion() As String Implements bt.psa.v2.DataObject.IDevice.FwVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal value As String)
                myFWVersion = value
            End Set
        End Property

        '追加 2010/03/25
        ''' <summary>
        ''' デバイスデータプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceData() As CDeviceData
            Get
                ' DeviceData is the set that WhatIsMyMarketArea and WhatIsMyFoolsCap read, through
                ' DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.
                Return myDeviceData
            End Get
            Set(ByVal value As CDeviceData)
                ' The sub-objects are created along with the instance, so Copy, Equals and the
                ' WhatIsMy methods call into them without Nothing checks. These setters accept
                ' Nothing, after which those calls raise NullReferenceException.
                myDeviceData = value
            End Set
        End Property
        ''' <summary>
        ''' デバイスデータB01プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceDataB01() As CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal value As CDeviceData)
                myDeviceDataB01 = value
            End Set
        End Property
        ''' <summary>
        ''' デバイスデータB02プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceDataB02() As CDeviceData
            Get
                ' DeviceDataB02 is the set the Get...Count methods read address entry counts from.
                ' DeviceData and DeviceDataB01 are not consulted there.
                Return myDeviceDataB02
            End Get
            Set(ByVal value As CDeviceData)
                myDeviceDataB02 = value
            End Set
        End Property
        ''' <summary>
        ''' デバイスの管理用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AdminDeviceInfo() As CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal value As CDeviceAdminInfo)
                myAdminDeviceInfo = value
            End Set
        End Property
        ''' <summary>
        ''' デバイス設定情報プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceVersionInf() As CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal value As CDeviceVersionInf)
                myDeviceVersionInf = value
            End Set
        End Property

        ''' <summary>
        ''' 機器制約情報プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ConstraintsDataList() As CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal value As CConstraintsDataList)
                myConstraintsDataList = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Fields are filled by their initializers. XmlSerializer also needs this public
        ''' parameterless constructor.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "メソッド"

        ''' <summary>
        ''' 自身のコピーを戻す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDevice
            ' Strings are assigned by reference, which is harmless because strings cannot change.
            ' Each sub-object is replaced by the result of its own Copy, so how deep the copy goes
            ' depends on those Copy methods.
            Dim _result As New CDevice
            With _result
                .ModelName = Me.ModelName
                .HostAddress = Me.HostAddress
                .MacAddress = Me.MacAddress
                .SysObjectId = Me.SysObjectId
                .SysName = Me.SysName
                .FWVersion = Me.FWVersion
                .DeviceData = Me.DeviceData.Copy
                .DeviceDataB01 = Me.DeviceDataB01.Copy
                .DeviceDataB02 = Me.DeviceDataB02.Copy
                .AdminDeviceInfo = Me.AdminDeviceInfo.Copy
                .DeviceVersionInf = Me.DeviceVersionInf.Copy
                .ConstraintsDataList = Me.ConstraintsDataList.Copy
            End With
            Return _result
        End Function

        ''' <summary>
        ''' デバイスの諸情報を比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True 等しい、　False 等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean
            ' objInfo must not be Nothing, since With reads its members without a check. Strings
            ' are compared first and then the sub-objects; the first difference returns False
            ' without checking the rest.
            With objInfo
                If Me.ModelName.Equals(.ModelName) = False Then
                    Return False
                End If
                If Me.HostAddress.Equals(.HostAddress) = False Then
                    Return False
                End If
                If Me.MacAddress.Equals(.MacAddress) = False Then
                    Return False
                End If
                If Me.SysObjectId.Equals(.SysObjectId) = False Then
                    Return False
                End If
                If Me.SysName.Equals(.SysName) = False Then
                    Return False
                End If
                If Me.FWVersion.Equals(.FWVersion) = False Then
                    Return False
                End If
                ' Sub-objects are compared through their own Equals, so those types decide what
                ' counts as equal data here.
                If Me.DeviceData.Equals(.DeviceData) = False Then
                    Return False
                End If
                If Me.DeviceDataB01.Equals(.DeviceDataB01) = False Then
                    Return False
                End If
                If Me.DeviceDataB02.Equals(.DeviceDataB02) = False Then
                    Return False
                End If
                If Me.AdminDeviceInfo.Equals(.AdminDeviceInfo) = False Then
                    Return False
                End If
                If Me.DeviceVersionInf.Equals(.DeviceVersionInf) = False Then
                    Return False
                End If

                If Me.ConstraintsDataList.Equals(.ConstraintsDataList) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' 自機は日本向け仕様か？
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' 国内での戻り値がベースになるので、データ異常のときは
        ''' 国内と同じということでフラグを返します
        ''' </remarks>
        Public Function WhatIsMyMarketArea() As Common.CEnumDefine.MarketAreaType
            ' Every link of this chain must be non-Nothing, or the call raises
            ' NullReferenceException before any comparison.
            Dim _targetStr As String = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
            ' Exact match on three names; for example, "Europe" returns Europe.
            If _targetStr = "Japan" Then
                Return Common.CEnumDefine.MarketAreaType.Japan
            ElseIf _targetStr = "NorthAmerica" Then
                Return Common.CEnumDefine.MarketAreaType.NorthAmerica
            ElseIf _targetStr = "Europe" Then
                Return Common.CEnumDefine.MarketAreaType.Europe
            End If

            ' Any text other than the three names above ends here, so an unrecognized value is
            ' reported as NorthAmerica.
            Return Common.CEnumDefine.MarketAreaType.NorthAmerica
        End Function

        ''' <summary>
        ''' FoolsCap設定値
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyFoolsCap() As Common.CEnumDefine.FoolsCapType
            ' Reads the Fls text from the same DeviceGeneralInfo object that WhatIsMyMarketArea
            ' uses, so every link must again be non-Nothing.
            Dim _targetStr As String = Me.myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls

            ' "Fls1" to "Fls6" map to the member of the same name; for example, "Fls4" gives Fls4.
            If _targetStr = "Fls1" Then
                Return Common.CEnumDefine.FoolsCapType.Fls1
            ElseIf _targetStr = "Fls2" Then
                Return Common.CEnumDefine.FoolsCapType.Fls2
            ElseIf _targetStr = "Fls3" Then
                Return Common.CEnumDefine.FoolsCapType.Fls3
            ElseIf _targetStr = "Fls4" Then
                Return Common.CEnumDefine.FoolsCapType.Fls4
            ElseIf _targetStr = "Fls5" Then
                Return Common.CEnumDefine.FoolsCapType.Fls5
            ElseIf _targetStr = "Fls6" Then
                Return Common.CEnumDefine.FoolsCapType.Fls6
            End If

            ' Any other text, such as "Fls7", falls back to Fls1, the same value "Fls1" itself
            ' gives, so callers cannot tell the two cases apart.
            Return Common.CEnumDefine.FoolsCapType.Fls1
        End Function

        ''' <summary>
        ''' 自身のコピーを作成します
        ''' </summary>
        ''' <returns>Tryは成功していない時に必ず例外を発します</returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone

            ' Returns the object Copy builds, typed as Object. The class names ICloneable only
            ' through IDevice, which must therefore inherit it for this Implements clause to
            ' compile.
            Return Me.Copy

        End Function

        Public Function Key() As String Implements bt.psa.v2.DataObject.IDevice.Key

            ' The same constant for every instance, so it does not tell devices apart.
            Return "DataObjectV30"

        End Function

        ''' <summary>
        ''' 登録アドレス数を取得します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAbbrCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetAbbrCount
            ' AndAlso stops at the first Nothing, so later links are never touched. When any link
            ' is Nothing, the function ends without a Return and Visual Basic gives the Integer
            ' default, 0. A missing collection therefore looks the same as an empty one.
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing Then

                Return Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount

            End If
        End Function

        ''' <summary>
        ''' 登録グループ数を取得します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetGroupAbbrCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetGroupAbbrCount
            ' Same Nothing handling as GetAbbrCount, here for GroupAbbrCollection: any missing
            ' link returns 0.
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then

                Return Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount

            End If
        End Function

        ''' <summary>
        ''' プログラムキーエントリ数を取得します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetProgramKeyCount() As Integer Implements bt.psa.v2.DataObject.IDevice.GetProgramKeyCount
            ' Same pattern for ProgramKeyCollection: a missing DeviceDataB02, Address or
            ' ProgramKeyCollection returns 0.
            If Me.DeviceDataB02 IsNot Nothing AndAlso Me.DeviceDataB02.Address IsNot Nothing AndAlso Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then

                Return Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount

            End If

        End Function

#End Region
    End Class
End Namespace
