' Represents one device's data: identifying strings, three device data blocks, admin info, version
' info and a constraints list, all created up front so none starts as Nothing. Copy and Equals
' walk the same twelve members in the same order, handling the nested objects through their own
' Copy and Equals, and Clone returns that Copy for the interface. Two lookups map text settings in
' the main device data block to market area and FoolsCap enum values with fixed fallbacks. Three
' counters read entry counts from the address data in the B02 block and return 0 when part of that
' chain is missing.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine

Namespace Global.DRADEVIO.bt.psa.v2.DataObject
    <Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDevice
        Implements IDevice

#Region "Member"

        ''' <summary>
        ''' String members start empty so Equals can call .Equals on them; nested objects start as
        ''' new instances so Copy and Equals can call into them without null checks.
        ''' </summary>
        Private myModelName As String = ""
        Private myHostAddress As String = ""
        Private myMacAddress As String = ""
        Private mySysObjectId As String = ""
        Private mySysName As String = ""
        Private myFWVersion As String = ""
        Private myDeviceData As CDeviceData = New CDeviceData
        Private myDeviceDataB01 As CDeviceData = New CDeviceData
        Private myDeviceDataB02 As CDeviceData = New CDeviceData
        Private myAdminDeviceInfo As CDeviceAdminInfo = New CDeviceAdminInfo

        Private myDeviceVersionInf As CDeviceVersionInf = New CDeviceVersionInf

        'Constraints
        Private myConstraintsDataList As CConstraintsDataList = New CConstraintsDataList

#End Region

#Region "property"

        Public Property ModelName() As String Implements IDevice.ModelName
            Get
                Return myModelName
            End Get
            Set(ByVal value As String)
                myModelName = value
            End Set
        End Property

        Public Property HostAddress() As String Implements IDevice.HostAddress
            Get
                Return myHostAddress
            End Get
            Set(ByVal value As String)
                myHostAddress = value
            End Set
        End Property

        Public Property MacAddress() As String Implements IDevice.MacAddress
            Get
                Return myMacAddress
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property

        Public Property SysObjectId() As String Implements IDevice.SysObjectId
            Get
                Return mySysObjectId
            End Get
            Set(ByVal value As String)
                mySysObjectId = value
            End Set
        End Property

        Public Property SysName() As String Implements IDevice.SysName
            Get
                Return mySysName
            End Get
            Set(ByVal value As String)
                mySysName = value
            End Set
        End Property

        Public Property FWVersion() As String Implements IDevice.FWVersion
            Get
                Return myFWVersion
            End Get
            Set(ByVal value As String)
                myFWVersion = value
            End Set
        End Property

        ''' <summary>
        ''' These setters accept any value; Copy and Equals need every nested member to be non-null.
        ''' </summary>
        Public Property DeviceData() As CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal value As CDeviceData)
                myDeviceData = value
            End Set
        End Property

        Public Property DeviceDataB01() As CDeviceData
            Get
                Return myDeviceDataB01
            End Get
            Set(ByVal value As CDeviceData)
                myDeviceDataB01 = value
            End Set
        End Property

        Public Property DeviceDataB02() As CDeviceData
            Get
                Return myDeviceDataB02
            End Get
            Set(ByVal value As CDeviceData)
                myDeviceDataB02 = value
            End Set
        End Property

        Public Property AdminDeviceInfo() As CDeviceAdminInfo
            Get
                Return myAdminDeviceInfo
            End Get
            Set(ByVal value As CDeviceAdminInfo)
                myAdminDeviceInfo = value
            End Set
        End Property

        Public Property DeviceVersionInf() As CDeviceVersionInf
            Get
                Return myDeviceVersionInf
            End Get
            Set(ByVal value As CDeviceVersionInf)
                myDeviceVersionInf = value
            End Set
        End Property

        Public Property ConstraintsDataList() As CConstraintsDataList
            Get
                Return myConstraintsDataList
            End Get
            Set(ByVal value As CConstraintsDataList)
                myConstraintsDataList = value
            End Set
        End Property

#End Region

#Region "constructor"

        Public Sub New()

        End Sub

#End Region


#Region "Method"

        ''' <summary>
        ''' Strings are assigned directly, which is enough since they are immutable; each nested
        ''' member is given the result of its own Copy rather than the same instance.
        ''' </summary>
        Public Function Copy() As CDevice
            Dim objResult As CDevice = New CDevice
            With objResult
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
            Return objResult
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. String members use ordinal, case-sensitive comparison and
        ''' nested members delegate to their Equals; a mismatch in any of the twelve returns False
        ''' at once.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean
            With objInfo
                If Not Me.ModelName.Equals(.ModelName) Then
                    Return False
                End If
                If Not Me.HostAddress.Equals(.HostAddress) Then
                    Return False
                End If
                If Not Me.MacAddress.Equals(.MacAddress) Then
                    Return False
                End If
                If Not Me.SysObjectId.Equals(.SysObjectId) Then
                    Return False
                End If
                If Not Me.SysName.Equals(.SysName) Then
                    Return False
                End If
                If Not Me.FWVersion.Equals(.FWVersion) Then
                    Return False
                End If
                If Not Me.DeviceData.Equals(.DeviceData) Then
                    Return False
                End If
                If Not Me.DeviceDataB01.Equals(.DeviceDataB01) Then
                    Return False
                End If
                If Not Me.DeviceDataB02.Equals(.DeviceDataB02) Then
                    Return False
                End If
                If Not Me.AdminDeviceInfo.Equals(.AdminDeviceInfo) Then
                    Return False
                End If

                If Not Me.DeviceVersionInf.Equals(.DeviceVersionInf) Then
                    Return False
                End If

                If Not Me.ConstraintsDataList.Equals(.ConstraintsDataList) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

        ''' <summary>
        ''' センターの設定に依存するマーケットエリアを返す
        ''' </summary>
        ''' <returns>MarketAreaType</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyMarketArea() As MarketAreaType
            ' Reads the market area text through four nested objects, each of which must be
            ' non-null; only the three listed strings map to their own areas, e.g. Europe gives
            ' Europe.
            Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
                Case "Japan"
                    Return MarketAreaType.Japan
                Case "NorthAmerica"
                    Return MarketAreaType.NorthAmerica
                Case "Europe"
                    Return MarketAreaType.Europe
                Case Else
                    'デフォルトは北米
                    Return MarketAreaType.NorthAmerica
            End Select
        End Function

        ''' <summary>
        ''' エリアに依存したFoolsCapタイプを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyFoolsCap() As FoolsCapType
            ' Same lookup path as the market area; Fls1 through Fls6 map to the matching values,
            ' e.g. Fls4 gives Fls4, and any other text gives Fls1, so Fls1 is both a real value
            ' and the fallback.
            Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
                Case "Fls1"
                    Return FoolsCapType.Fls1
                Case "Fls2"
                    Return FoolsCapType.Fls2
                Case "Fls3"
                    Return FoolsCapType.Fls3
                Case "Fls4"
                    Return FoolsCapType.Fls4
                Case "Fls5"
                    Return FoolsCapType.Fls5
                Case "Fls6"
                    Return FoolsCapType.Fls6
                Case Else
                    Return FoolsCapType.Fls1
            End Select
        End Function

        ''' <summary>
        ''' Returns the same constant for every instance, independent of any field.
        ''' </summary>
        Public Function Key() As String Implements IDevice.Key
            Return "DataObjectV20"
        End Function

        ''' <summary>
        ''' 1 to 1のメンバはそれぞれCloneする必要がある
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements ICloneable.Clone
            ' Implements ICloneable.Clone, which IDevice brings in; returns Copy typed as Object.
            Return Copy()
        End Function

        ''' <summary>
        ''' 登録されている短縮登録数を取得する
        ''' </summary>
        ''' <returns>登録短縮数</returns>
        ''' <remarks></remarks>
        Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
            ' Each link is checked with AndAlso, which stops at the first Nothing; if any is
            ' Nothing the If is skipped, no Return runs, and the function returns 0, the Integer
            ' default.
            If DeviceDataB02 IsNot Nothing AndAlso _
               DeviceDataB02.Address IsNot Nothing AndAlso _
               DeviceDataB02.Address.AbbrCollection IsNot Nothing Then

                ' The count comes from the B02 block only; DeviceData and DeviceDataB01 are not
                ' consulted.
                Return DeviceDataB02.Address.AbbrCollection.GetEntryCount

            End If
        End Function

        ''' <summary>
        ''' 登録されているグループ短縮登録数を取得する
        ''' </summary>
        ''' <returns>登録短縮数</returns>
        ''' <remarks></remarks>
        Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
            ' Same null-guarded chain as GetAbbrCount, ending at the group collection; a missing
            ' link gives 0.
            If DeviceDataB02 IsNot Nothing AndAlso _
               DeviceDataB02.Address IsNot Nothing AndAlso _
               DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then

                Return DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount

            End If

        End Function

        ''' <summary>
        ''' プログラムキー登録数を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
            ' Same pattern for program keys; e.g. with Address set but ProgramKeyCollection
            ' Nothing, the result is 0.
            If DeviceDataB02 IsNot Nothing AndAlso _
               DeviceDataB02.Address IsNot Nothing AndAlso _
               DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then

                Return DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()

            End If
        End Function


    End Class

End Namespace
