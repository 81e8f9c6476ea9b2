' Holds the data for one copier device: identity strings (model name, host address, MAC address,
' SysObjectId, system name, firmware version) plus six sub-objects (main, B01 and B02 device data,
' admin info, version info, constraints list). The constructor fills every member, so a fresh
' instance has no Nothing members. Copy and Equals walk the same twelve members in the same order
' and hand each sub-object to that object's own Copy or Equals. Assigning SysObjectId runs
' chkMono, which recomputes the flag that IsMonoMachine returns. The WhatIs helpers read strings
' from the main device data's general info and map them to enum values. CDeviceList is a typed
' list of CDevice with a deep Copy and a position-by-position Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports System.Xml.Serialization
Imports System.Collections

Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV55
  '****************************************************************************************
  '* CDevice
  '****************************************************************************************
  ' Name : CDevice
  ' Super Class: 
  ' Sub Classes: 
  ' Abstract:
  '   コピー機の情報を扱うコンテナクラスです
  '****************************************************************************************

  <XmlType(Namespace:="DataObject")> _
  Public Class CDevice : Implements IDevice

#Region "Member Definitions"

    ''' <summary>
    ''' Each string field starts as "" from the constructor, so Equals can call .Equals on them
    ''' directly; this holds only until a caller assigns Nothing through a setter.
    ''' </summary>
    Private myModelName As String

    ' ホストアドレス
    Private myHostAddress As String

    ' MACアドレス
    Private myMacAddress As String

    ' SystemObjectId
    Private mySysObjectId As String

    ' システム名
    Private mySysName As String

    ' ファームウェアバージョン
    Private myFWVersion As String

    ' デバイスイベントデータ
    Private myDeviceData As Device.CDeviceData

    ' デバイスイベントデータB01
    Private myDeviceDataB01 As Device.CDeviceData

    ' デバイスイベントデータB02
    Private myDeviceDataB02 As Device.CDeviceData

    ' 管理情報デバイスイベントデータ
    Private myAdminDeviceInfo As Device.CDeviceAdminInfo

    ' デバイス情報バージョン属性
    Private myDeviceVersionInf As Device.CDeviceVersionInf

    ' デバイス拘束条件
    Private myConstraintsDataList As Device.CConstraintsDataList

    ' ジェネリックOId
    Private Const sGenericSysOId As String = "1.3.6.1.4.1.18334.1.2"

    ' fax marketarea table
    Private FaxMarketAreaTbl As String() = { _
      "AR", _
      "AT", _
      "AU", _
      "BE", _
      "BR", _
      "CA", _
      "CH", _
      "CN", _
      "DE", _
      "DK", _
      "ES", _
      "EU", _
      "FI", _
      "FR", _
      "GB", _
      "HK", _
      "IE", _
      "IT", _
      "JP", _
      "KR", _
      "MY", _
      "NL", _
      "NO", _
      "NZ", _
      "OT", _
      "PH", _
      "PL", _
      "PT", _
      "RU", _
      "SA", _
      "SE", _
      "SG", _
      "TW", _
      "US", _
      "VN", _
      "ZA" _
    }

    ' 単色複合機フラグ追加
    Private myMonoMachine As Boolean = True

    ' 単色複合機SystemObjectId判定用
    Private mySysOidTblIsZeusBK As String() = { _
      "1.3.6.1.4.1.18334.1.1.1.2.1.101.2.*", _
      "1.3.6.1.4.1.18334.1.1.1.2.1.101.3.*", _
      "1.3.6.1.4.1.18334.1.1.1.2.1.102.2.*", _
      "1.3.6.1.4.1.18334.1.1.1.2.1.102.3.*", _
      "1.3.6.1.4.1.18334.1.1.1.2.1.108.2.*", _
      "1.3.6.1.4.1.18334.1.1.1.2.1.108.3.*", _
      "1.3.6.1.4.1.18334.1.1.1.2.1.109.2.*", _
      "1.3.6.1.4.1.18334.1.1.1.2.1.109.3.*", _
      "1.3.6.1.4.1.18334.1.1.1.2.1.110.2.*", _
      "1.3.6.1.4.1.18334.1.1.1.2.1.110.3.*", _
      "1.3.6.1.4.1.18334.1.1.1.2.1.111.2.*", _
      "1.3.6.1.4.1.18334.1.1.1.2.1.111.3.*", _
      "1.3.6.1.4.1.18334.1.1.1.2.1.112.2.*", _
      "1.3.6.1.4.1.18334.1.1.1.2.1.112.3.*", _
      "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.*", _
      "1.3.6.1.4.1.18334.1.2.1.2.1.101.3.*", _
      "1.3.6.1.4.1.18334.1.2.1.2.1.102.2.*", _
      "1.3.6.1.4.1.18334.1.2.1.2.1.102.3.*", _
      "1.3.6.1.4.1.18334.1.2.1.2.1.108.2.*", _
      "1.3.6.1.4.1.18334.1.2.1.2.1.108.3.*", _
      "1.3.6.1.4.1.18334.1.2.1.2.1.109.2.*", _
      "1.3.6.1.4.1.18334.1.2.1.2.1.109.3.*", _
      "1.3.6.1.4.1.18334.1.2.1.2.1.110.2.*", _
      "1.3.6.1.4.1.18334.1.2.1.2.1.110.3.*", _
      "1.3.6.1.4.1.18334.1.2.1.2.1.111.2.*", _
      "1.3.6.1.4.1.18334.1.2.1.2.1.111.3.*", _
      "1.3.6.1.4.1.18334.1.2.1.2.1.112.2.*", _
      "1.3.6.1.4.1.18334.1.2.1.2.1.112.3.*" _
   }

#End Region

#Region "Property"

    ' デバイス機種名
    Public Property ModelName() As String _
      Implements IDevice.ModelName
      Get
        Return myModelName
      End Get
      Set(ByVal Value As String)
        myModelName = Value
      End Set
    End Property

    ' ホストアドレス
    Public Property HostAddress() As String _
      Implements IDevice.HostAddress
      Get
        Return myHostAddress
      End Get
      Set(ByVal Value As String)
        myHostAddress = Value
      End Set
    End Property

    ' MACアドレス
    Public Property MacAddress() As String _
      Implements IDevice.MacAddress
      Get
        Return myMacAddress
      End Get
      Set(ByVal Value As String)
        myMacAddress = Value
      End Set
    End Property

    ' SystemObjectId
    Public Property SysObjectId() As String _
      Implements IDevice.SysObjectId
      Get
        Return mySysObjectId
      End Get
      Set(ByVal Value As String)
        ' chkMono runs before the field is stored and sees only the incoming value; for Nothing or
        ' "" it leaves the mono flag unchanged, so clearing the id keeps whatever state the
        ' previous id produced.
        chkMono(Value)
        mySysObjectId = Value
      End Set
    End Property

    ' システム名
    Public Property SysName() As String _
      Implements IDevice.SysName
      Get
        Return mySysName
      End Get
      Set(ByVal Value As String)
        mySysName = Value
      End Set
    End Property

    ' ファームウェアバージョン
    Public Property FWVersion() As String _
      Implements IDevice.FWVersion
      Get
        Return myFWVersion
      End Get
      Set(ByVal Value As String)
        myFWVersion = Value
      End Set
    End Property

    ' デバイスイベントデータオブジェクト
    Public Property DeviceData() As Device.CDeviceData
      Get
        Return myDeviceData
      End Get
      Set(ByVal Value As Device.CDeviceData)
        myDeviceData = Value
      End Set
    End Property

#Region "Data Object B01"

    ''' <summary>
    ''' B01 and B02 use the same CDeviceData type as DeviceData, but each is a separate instance
    ''' that Copy and Equals treat on its own.
    ''' </summary>
    Public Property DeviceDataB01() As Device.CDeviceData
      Get
        Return myDeviceDataB01
      End Get
      Set(ByVal Value As Device.CDeviceData)
        myDeviceDataB01 = Value
      End Set
    End Property

#End Region

#Region "Data Object B02"

    Public Property DeviceDataB02() As Device.CDeviceData
      Get
        Return myDeviceDataB02
      End Get
      Set(ByVal Value As Device.CDeviceData)
        myDeviceDataB02 = Value
      End Set
    End Property

#End Region

#Region "管理情報"

    ' デバイスイベントデータオブジェクト
    Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
      Get
        Return myAdminDeviceInfo
      End Get
      Set(ByVal Value As Device.CDeviceAdminInfo)
        myAdminDeviceInfo = Value
      End Set
    End Property

#End Region

#Region "データオブジェクトバージョン情報"

    Public Property DeviceVersionInf() As Device.CDeviceVersionInf
      Get
        Return myDeviceVersionInf
      End Get
      Set(ByVal Value As Device.CDeviceVersionInf)
        myDeviceVersionInf = Value
      End Set
    End Property

#End Region

#Region "PresetvalueInfo"

    Public Property ConstraintsDataList() As Device.CConstraintsDataList
      Get
        Return myConstraintsDataList
      End Get
      Set(ByVal Value As Device.CConstraintsDataList)
        myConstraintsDataList = Value
      End Set
    End Property

#End Region
#End Region

#Region "Constructor/Destructor"
    '****************************************************************************************
    '* ファンクション名 : 
    '*
    '* 機能 : コンストラクタ
    '*
    '* 返り値 : なし
    '*
    '* 機能説明 : 
    '*
    '* 備考 : 
    '****************************************************************************************

    Public Sub New()
      MyBase.New()

      ' The strings are set through the fields, not the properties, so chkMono does not run here
      ' and myMonoMachine keeps its declared default of True until a non-empty SysObjectId is
      ' assigned.
      Me.myModelName = ""
      Me.myHostAddress = ""
      Me.myMacAddress = ""
      Me.mySysObjectId = ""
      Me.mySysName = ""
      Me.myFWVersion = ""
      Me.myDeviceData = New Device.CDeviceData()
      Me.myDeviceDataB01 = New Device.CDeviceData()
      Me.myDeviceDataB02 = New Device.CDeviceData()
      Me.myAdminDeviceInfo = New Device.CDeviceAdminInfo()
      Me.myDeviceVersionInf = New Device.CDeviceVersionInf()
      Me.myConstraintsDataList = New Device.CConstraintsDataList()

    End Sub

#End Region

#Region "指定されたデータオブジェクトをコピーします"
    '****************************************************************************************
    '* ファンクション名 : Copy
    '*
    '* 機能 : 指定されたデータオブジェクトをコピーします
    '* 
    '* 引数 : なし
    '*
    '* 返り値 : コピー後のオブジェクト
    '*
    '****************************************************************************************
    Public Function Copy() As CDevice
      ' The new instance already holds empty sub-objects from its constructor; the lines below
      ' replace each of them with a copy of this instance's member.
      Dim objCopy As New CDevice()

      With objCopy
        .ModelName = Me.ModelName
        .HostAddress = Me.HostAddress
        .MacAddress = Me.MacAddress
        ' Going through the property reruns chkMono on the copy, so the copy's mono flag is
        ' recomputed from the id rather than copied; if the id is "" the copy keeps the default
        ' True.
        .SysObjectId = Me.SysObjectId
        .SysName = Me.SysName
        .FWVersion = Me.FWVersion
        ' Each sub-object is copied through its own Copy method; if a caller has set one of these
        ' properties to Nothing, the call throws NullReferenceException.
        .DeviceData = Me.DeviceData.Copy()
        .DeviceDataB01 = Me.DeviceDataB01.Copy()
        .DeviceDataB02 = Me.DeviceDataB02.Copy()
        .AdminDeviceInfo = Me.AdminDeviceInfo.Copy()
        .DeviceVersionInf = Me.DeviceVersionInf.Copy()

        .ConstraintsDataList = Me.ConstraintsDataList.Copy()
      End With

      Return objCopy
    End Function
#End Region

#Region "指定されたデータオブジェクトの内容と一致するか調べます"
    '****************************************************************************************
    '* ファンクション名 : Equals
    '*
    '* 機能 : 指定されたデータオブジェクトの内容と一致するか調べます
    '* 
    '* 引数 : なし
    '*
    '* 返り値 : True  = 指定されたデータオブジェクトの内容と一致する
    '*        : False = 指定されたデータオブジェクトの内容と一致しない
    '*
    '****************************************************************************************
    Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean

      'データの数分比較する
      With objInfo
        ' 同一機種か
        If Not ModelName.Equals(.ModelName) Then
          ' The checks stop at the first differing member, in declaration order. A Nothing
          ' argument throws at the first .ModelName access inside the With block, and so does a
          ' Nothing ModelName on this side.
          Return False
        End If

        ' 同一ホストアドレスか
        If Not HostAddress.Equals(.HostAddress) Then
          Return False
        End If

        ' 同一MACアドレスか
        If Not MacAddress.Equals(.MacAddress) Then
          Return False
        End If

        ' 同一SystemObjectId？
        If Not SysObjectId.Equals(.SysObjectId) Then
          Return False
        End If

        ' 同一システム名か
        If Not SysName.Equals(.SysName) Then
          Return False
        End If

        ' 同一バージョンか
        If Not FWVersion.Equals(.FWVersion) Then
          Return False
        End If

        ' デバイスデータを比較
        If Not DeviceData.Equals(.DeviceData) Then
          Return False
        End If

        ' デバイスデータB01を比較
        If Not DeviceDataB01.Equals(.DeviceDataB01) Then
          Return False
        End If

        ' デバイスデータB02を比較
        If Not DeviceDataB02.Equals(.DeviceDataB02) Then
          Return False
        End If

        ' 管理情報を比較
        If Not AdminDeviceInfo.Equals(.AdminDeviceInfo) Then
          Return False
        End If

        ' デバイス情報バージョン情報を比較
        If Not DeviceVersionInf.Equals(.DeviceVersionInf) Then
          Return False
        End If

        ' The constraints list is compared last; IsMonoMachine is not compared because it follows
        ' from SysObjectId.
        If Not ConstraintsDataList.Equals(.ConstraintsDataList) Then
          Return False
        End If
      End With

      ' This overload does not override Object.Equals, so code that takes its argument as Object,
      ' such as the list methods in CDeviceList, still compares CDevice instances by reference.
      Return True
    End Function
#End Region

#Region "What is my market area?"

    ''' <summary>
    ''' Walks DeviceData down to DeviceGeneralInfo without null checks, so a Nothing link throws.
    ''' Any string other than the three listed, including "", returns NorthAmerica, the same value
    ''' as "NorthAmerica".
    ''' </summary>
    Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType
      ' marketarea
      Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
        Case "Japan"
          Return Device.Common.CEnumDefine.MarketAreaType.Japan
        Case "NorthAmerica"
          Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
        Case "Europe"
          Return Device.Common.CEnumDefine.MarketAreaType.Europe
        Case Else
          '世界標準
          Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
      End Select
    End Function

    Public Function WhatIsMyMarketArea2() As Device.Common.CEnumDefine.MarketAreaType2
      ' Ma2 is not initialised, so for an unknown string the Case Else leaves it at zero and the
      ' function returns whichever MarketAreaType2 member has the value 0.
      Dim Ma2 As Device.Common.CEnumDefine.MarketAreaType2
      ' marketarea
      Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea2
        Case "Japan"
          Ma2 = Device.Common.CEnumDefine.MarketAreaType2.Japan
        Case "NorthAmerica"
          Ma2 = Device.Common.CEnumDefine.MarketAreaType2.NorthAmerica
        Case "Europe"
          Ma2 = Device.Common.CEnumDefine.MarketAreaType2.Europe
        Case "Others1"
          Ma2 = Device.Common.CEnumDefine.MarketAreaType2.Others1
        Case "Others2"
          Ma2 = Device.Common.CEnumDefine.MarketAreaType2.Others2
        Case "Others3"
          Ma2 = Device.Common.CEnumDefine.MarketAreaType2.Others3
        Case "Others4"
          Ma2 = Device.Common.CEnumDefine.MarketAreaType2.Others4
        Case "Others5"
          Ma2 = Device.Common.CEnumDefine.MarketAreaType2.Others5
        Case Else
          '世界標準
      End Select
      Return Ma2
    End Function

#End Region

#Region "What is my Fools cap?"

    Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType
      ' Any value other than "Fls1" to "Fls6", including "", returns Fls1, the same value as
      ' "Fls1".
      Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
        Case "Fls1"
          Return Device.Common.CEnumDefine.FoolsCapType.Fls1
        Case "Fls2"
          Return Device.Common.CEnumDefine.FoolsCapType.Fls2
        Case "Fls3"
          Return Device.Common.CEnumDefine.FoolsCapType.Fls3
        Case "Fls4"
          Return Device.Common.CEnumDefine.FoolsCapType.Fls4
        Case "Fls5"
          Return Device.Common.CEnumDefine.FoolsCapType.Fls5
        Case "Fls6"
          Return Device.Common.CEnumDefine.FoolsCapType.Fls6
        Case Else
          '世界標準
          Return Device.Common.CEnumDefine.FoolsCapType.Fls1
      End Select
    End Function

#End Region

    ''' <summary>
    ''' ジェネリック製品であることを返す
    ''' </summary>
    ''' <returns>ジェネリック製品な場合はTrue、ジェネリック製品でない場合はFalseを返す</returns>
    Public Function IsGeneric() As Boolean
      ' This is a plain prefix test on the raw field: "1.3.6.1.4.1.18334.1.2.1.2.1.101.2.5" gives
      ' True, and "1.3.6.1.4.1.18334.1.1.1.2.1.101.2.5" gives False. A Nothing id throws.
      If Me.mySysObjectId.StartsWith(sGenericSysOId) Then
        Return True
      Else
        Return False
      End If
    End Function

#Region "同期処理: BShearchを用いてkey(文字列)のインデックスを戻します"

    ''' <summary>
    ''' Binary search over FaxMarketAreaTbl. It finds entries only because the 36 codes are listed
    ''' in ascending String.Compare order. The caller turns the returned index straight into the
    ''' enum value, so moving a code changes the value reported for it.
    ''' </summary>
    Private Function FaxMarketArea_BSearch(ByVal key As String) As Int32

      Dim low As Int32 = 0
      Dim mid As Int32
      Dim hi As Int32 = FaxMarketAreaTbl.Length - 1
      Dim c As Int32

      ' Returns -1 for Nothing or "" before searching.
      If key Is Nothing OrElse key = "" Then Return -1

      Do While low <= hi

        ' "/" is floating division and CInt rounds halves to even, so the midpoint stays within
        ' low..hi. On the first pass low 0 and hi 35 give 17.5, which rounds to 18. Index 18 holds
        ' "JP", so a key of "JP" is found at once.
        mid = CInt((hi + low) / 2)
        ' String.Compare is case-sensitive here: a key of "jp" never compares equal, the loop ends
        ' with -1, and the caller falls back to JP.
        c = String.Compare(key, FaxMarketAreaTbl(mid))
        If c = 0 Then Return mid
        If c > 0 Then
          low = mid + 1
        Else
          hi = mid - 1
        End If

      Loop

      Return -1 ' 見つかりません

    End Function

#End Region

#Region "What is my FaxMarketArea?"

    Public Function WhatIsMyFaxMarketArea() As Device.Common.CEnumDefine.FaxMarketAreaType
      Dim ind As Int32 = -1

      ' Fax marketarea
      With myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
        ' FaxMarketArea
        ind = Me.FaxMarketArea_BSearch(.FaxMarketArea)
        ' A found index of 0 to 35 is cast to FaxMarketAreaType as is. A missing or empty code
        ' skips this and reaches the JP default below.
        If ind <> -1 Then
          Return CType(ind, Device.Common.CEnumDefine.FaxMarketAreaType)
        End If
      End With

      ' default value
      Return Device.Common.CEnumDefine.FaxMarketAreaType.JP

    End Function

#End Region

    Public Function Clone() Implements ICloneable.Clone
      ' Returns the same deep copy as Copy, typed as Object.
      Return Me.Copy()
    End Function

    Public Function Key() As String Implements IDevice.Key
      ' Returns the same constant for every instance, whatever it holds.
      Return "DataObjectV55"
    End Function

#Region "管理機器情報"

    '****************************************************************************************
    '* ファンクション名 : GetAbbrCount
    '*
    '* 機能 : アドレス帳の件数を取得します
    '*
    '* 機能説明 : 
    '*
    '* 備考 : 
    '****************************************************************************************
    Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
      ' iRet starts at 0. Each link of the B02 → Address → collection path is checked, so a
      ' Nothing anywhere yields 0 instead of throwing.
      Dim iRet As Integer

      If Me.DeviceDataB02 IsNot Nothing Then
        If Me.DeviceDataB02.Address IsNot Nothing Then
          If Me.DeviceDataB02.Address.AbbrCollection IsNot Nothing Then
            iRet = Me.DeviceDataB02.Address.AbbrCollection.GetEntryCount()
          End If
        End If
      End If

      Return iRet
    End Function

    Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
      ' Same null-guarded path as GetAbbrCount, but counts the group collection; it returns 0 when
      ' any link is Nothing.
      Dim iRet As Integer

      If Me.DeviceDataB02 IsNot Nothing Then
        If Me.DeviceDataB02.Address IsNot Nothing Then
          If Me.DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then
            iRet = Me.DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
          End If
        End If
      End If

      Return iRet
    End Function

    '****************************************************************************************
    '* ファンクション名 : GetProgramKeyCount
    '*
    '* 機能 : プログラムキーの件数を取得します
    '*
    '* 備考 : 
    '****************************************************************************************
    Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
      ' Same null-guarded path again, for the program key collection; it returns 0 when any link
      ' is Nothing.
      Dim iRet As Integer

      If Me.DeviceDataB02 IsNot Nothing Then
        If Me.DeviceDataB02.Address IsNot Nothing Then
          If Me.DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then
            iRet = Me.DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
          End If
        End If
      End If

      Return iRet
    End Function

#End Region

#Region "単色複合機フラグ追加対応"

    ''' <summary>
    ''' 単色複合機フラグチェック
    ''' </summary>
    ''' <param name="sOid">身本体のSystemObjectId</param>
    ''' <remarks>単色複合機ではない場合、myMonoMachine = True
    ''' 単色複合機の場合、myMonoMachine = False</remarks>
    Public Sub chkMono(ByVal sOid As String)
      ' Nothing or "" skips the whole check, so the flag keeps its previous value.
      If Not sOid Is Nothing AndAlso sOid.Length > 0 Then
        Dim sFlag As Boolean = False

        Try
          For i As Integer = 0 To mySysOidTblIsZeusBK.Length - 1
            ' Each table entry is wrapped in ^ and $ and used as a regular expression. The dots
            ' match any character, and the trailing ".*" accepts any suffix. For example,
            ' "1.3.6.1.4.1.18334.1.1.1.2.1.101.2.7" matches the first entry and sets sFlag to
            ' True.
            If System.Text.RegularExpressions.Regex.IsMatch(sOid, "^" & mySysOidTblIsZeusBK(i) & "$") Then
              sFlag = True
            End If
            ' The loop stops at the first matching pattern; later entries are not tested.
            If sFlag Then Exit For
          Next

          ' The result is stored only when the loop finishes without an exception: True if some
          ' pattern matched, False if none did.
          myMonoMachine = sFlag
        Catch ex As Exception
          ' Any regex exception is written to debug output and swallowed. Assigning SysObjectId
          ' therefore never fails here, and the flag keeps its prior value.
          Debug.WriteLine(ex) 'RegExにてエラーが起きてもPanel版は動かしたい
        End Try
      End If
    End Sub

    ''' <summary>
    ''' 単色複合機フラグを返す
    ''' </summary>
    ''' <value></value>
    ''' <returns>単色複合機ではない場合、True
    ''' 単色複合機の場合、False</returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public ReadOnly Property IsMonoMachine() As Boolean
      Get
        ' The property is read-only and marked XmlIgnore, so the flag is never serialized. Its
        ' value comes only from the last non-empty SysObjectId passed through the setter or
        ' through chkMono.
        Return myMonoMachine
      End Get
    End Property

#End Region

  End Class


  '****************************************************************************************
  '* CDeviceList
  '****************************************************************************************
  ' Name : CDeviceList
  ' Super Class: 
  ' Sub Classes: 
  ' Abstract:
  '  CDeviceの一覧を読み込むためのクラス
  '  
  '****************************************************************************************

  <XmlType(Namespace:="DataObject")> _
  Public Class CDeviceList : Inherits System.Collections.CollectionBase
    ' コンストラクタ
    Public Sub New()
      MyBase.New()
    End Sub
    ' インデクサー
    Public Default Property Item(ByVal index As Integer) As CDevice
      Get
        ' The stored item is cast back to CDevice. An index outside 0 to Count - 1 throws from the
        ' underlying list.
        Return CType(List.Item(index), CDevice)
      End Get
      Set(ByVal Value As CDevice)
        List.Item(index) = Value
      End Set
    End Property
    ' 追加
    Public Function Add(ByVal value As CDevice) As Integer
      ' Returns the position at which the device was added.
      Return (List.Add(value))
    End Function
    ' index の取得
    Public Function IndexOf(ByVal value As CDevice) As Integer
      ' IndexOf, Remove and Contains go through the Object-typed list, so they find a device only
      ' by reference, not by content.
      Return (List.IndexOf(value))
    End Function
    ' 挿入
    Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
      List.Insert(index, value)
    End Sub
    ' 削除
    Public Sub Remove(ByVal value As CDevice)
      List.Remove(value)
    End Sub
    ' 指定要素の存在の有無
    Public Function Contains(ByVal value As CDevice) As Boolean
      Return (List.Contains(value))
    End Function

    '評価はしない
    Public Function Copy() As CDeviceList
      ' Each element is deep-copied through CDevice.Copy, so the new list shares no devices with
      ' this one; a Nothing element throws.
      Dim objCopy As New CDeviceList()

      For i As Integer = 0 To Me.Count - 1
        objCopy.Add(Me.Item(i).Copy())
      Next

      Return objCopy
    End Function

    'リストの内容が一致するか調べます
    Public Function Equals(ByVal objInfo As CDeviceList) As Boolean

      'データの数分比較する
      If objInfo Is Nothing Then Return False
      ' A Nothing argument or a different count returns False before any element is compared.
      If objInfo.Count <> Count Then Return False

      For i As Integer = 0 To Count - 1
        ' Elements are compared by position through CDevice.Equals, so two lists holding the same
        ' devices in a different order are not equal.
        If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
      Next
      Return True
    End Function

  End Class


End Namespace
