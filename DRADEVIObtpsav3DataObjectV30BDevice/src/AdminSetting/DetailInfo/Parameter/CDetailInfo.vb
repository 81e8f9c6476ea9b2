' Defines XML-serializable data holders for device detail information: duplex, hard disk, memory,
' input trays, output finishing functions and PDL entries. Every class follows one pattern:
' private fields that start as empty strings or as new child objects, property pairs, a public
' parameterless constructor that XmlSerializer needs, a Copy that rebuilds the object member by
' member, and a typed Equals that compares members in declaration order with ordinal string
' comparison. The classes nest: CInputUnit holds a CTrayCollection of CTray, each CTray holds a
' CTrayUnitPaperSize, and COutputUnit holds a COutputFunction. So Copy and Equals walk down
' through the children's own Copy and Equals. These Equals methods are typed overloads, not
' overrides of Object.Equals.
Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo.Parameter
''' <summary>
''' 装備備品資源情報 - duplex
''' </summary>
''' <remarks>搬送装置データ類存在有無等の可否を確認し搬送部に格納するクラス</remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CDuplex

    ' インストール情報
    Private myInstalled As String = ""

    ' タイプ情報
    Private myType As String = ""


    ''' <summary>
    ''' インストール情報 getアクセサ・setアクセサ
    ''' </summary>
    Public Property Installed() As String
        Get
            ' Installed and Type are free text with no validation. Both start as empty strings, so
            ' Equals can call String.Equals on a fresh instance without a null check.
            Return myInstalled
        End Get
        Set(ByVal Value As String)
            myInstalled = Value
        End Set
    End Property


    ''' <summary>
    ''' タイプ情報 getアクセサ・setアクセサ
    ''' </summary>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' 自身のオブジェクトから新しいインスタンスを生成します
    ''' </summary>
    Public Function Copy() As CDuplex

        ' インスタンスの生成
        Dim instance As New CDuplex

        ' Strings cannot be changed in place, so assigning the same references is enough to give
        ' the copy independent values.
        With instance
            ' インストール情報
            .Installed = Me.Installed
            ' タイプ情報
            .Type = Me.Type
        End With

        ' インスタンスを返します
        Return instance

    End Function


    ''' <summary>
    ''' 自インスタンスと比較対象インスタンスの内容が同一かどうか確認する
    ''' (インスタンス内の各値の一致を比較する)
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True:一致する、False:一致しない</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Equals(ByVal objInfo As CDuplex) As Boolean
        ' The argument must not be Nothing, and neither may this instance's strings. A Nothing
        ' string on the argument side only makes String.Equals return False.
        Dim instance As CDuplex = objInfo

        ' インストール情報
        If Not (Me.Installed.Equals(instance.Installed)) Then
            ' String.Equals is ordinal and case-sensitive, so "True" and "true" count as different
            ' values.
            Return False
        End If

        ' タイプ情報
        If Not (Me.Type.Equals(instance.Type)) Then
            Return False
        End If

        instance = Nothing
        ' Reached only when both Installed and Type match.
        Return True
    End Function
End Class

''' <summary>
''' 装備備品資源情報 - Hdd
''' </summary>
''' <remarks>搬送装置データ類存在有無等の可否を確認し搬送部に格納するクラス</remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CHdd

    ' インストール情報
    Private myInstalled As String = ""

    ' 最大容量
    Private myCapacity As String = ""

    ''' <summary>
    ''' インストール情報 getアクセサ・setアクセサ
    ''' </summary>
    Public Property Installed() As String
        Get
            ' Installed is the stored text behind IsInstalled. It is the value XmlSerializer
            ' writes, because IsInstalled is marked XmlIgnore.
            Return myInstalled
        End Get
        Set(ByVal Value As String)
            myInstalled = Value
        End Set
    End Property

    ''' <summary>
    ''' 最大容量
    ''' </summary>
    Public Property Capacity() As String
        Get
            ' Capacity is kept as text. No unit or numeric form is enforced here, so "100" and
            ' "100 " compare unequal.
            Return myCapacity
        End Get
        Set(ByVal Value As String)
            myCapacity = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' 自身のオブジェクトから新しいインスタンスを生成します
    ''' </summary>
    Public Function Copy() As CHdd

        ' インスタンスの生成
        Dim instance As New CHdd

        ' IsInstalled needs no separate copy, because it reads and writes the same myInstalled
        ' field that Installed copies.
        With instance
            ' インストール情報
            .Installed = Me.Installed
            ' 最大容量
            .Capacity = Me.Capacity
        End With

        ' インスタンスを返します
        Return instance

    End Function


    ''' <summary>
    ''' 自インスタンスと比較対象インスタンスの内容が同一かどうか確認する
    ''' (インスタンス内の各値の一致を比較する)
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True:一致する、False:一致しない</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Equals(ByVal objInfo As CHdd) As Boolean
        ' The argument must not be Nothing, and this instance's Installed and Capacity must not be
        ' Nothing either, because their Equals is called directly.
        Dim instance As CHdd = objInfo

        ' インストール情報
        If Not (Me.Installed.Equals(instance.Installed)) Then
            Return False
        End If

        ' 最大容量
        If Not (Me.Capacity.Equals(instance.Capacity)) Then
            Return False
        End If

        instance = Nothing
        Return True
    End Function
    ''' <summary>
    ''' ハードディスク有りの時、true
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsInstalled() As Boolean
        Get
            ' CBool parses the stored text: "True" and "False" convert, and numeric text converts
            ' as zero for False and nonzero for True. So Installed = "0" reads as False. Text that
            ' CBool cannot convert, including the initial empty string, raises
            ' InvalidCastException.
            Return CBool(myInstalled)
        End Get
        Set(ByVal Value As Boolean)
            ' CStr of a Boolean gives "True" or "False", and that text overwrites Installed. For
            ' example, setting IsInstalled = False stores "False", which then reads back as False
            ' and is serialized through Installed.
            myInstalled = CStr(Value)
        End Set
    End Property
End Class

''' <summary>
''' 装備備品資源情報 - InputUnit
''' </summary>
''' <remarks>搬送装置データ類存在有無等の可否を確認し搬送部に格納するクラス</remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CInputUnit

    ' プロパティに対応するメンバ変数
    Private myTrayList As New CTrayCollection

    ''' <summary>
    ''' トレイリスト
    ''' </summary>
    Public Property TrayList() As CTrayCollection
        Get
            ' TrayList starts as an empty collection, so trays can be added to a fresh unit
            ' without creating a list first.
            Return myTrayList
        End Get
        Set(ByVal Value As CTrayCollection)
            myTrayList = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 自身のオブジェクトから新しいインスタンスを生成します
    ''' </summary>
    Public Function Copy() As CInputUnit

        ' インスタンスの生成
        Dim instance As New CInputUnit

        ' CTrayCollection.Copy copies each tray through CTray.Copy, so the new unit shares no tray
        ' objects with this one.
        With instance
            ' トレイリスト
            .TrayList = Me.TrayList.Copy
        End With

        ' インスタンスを返します
        Return instance

    End Function

    ''' <summary>
    ''' 自インスタンスと比較対象インスタンスの内容が同一かどうか確認する
    ''' (インスタンス内の各値の一致を比較する)
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True:一致する、False:一致しない</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Equals(ByVal objInfo As CInputUnit) As Boolean
        ' The argument must not be Nothing. The work is passed to CTrayCollection.Equals, which
        ' returns False for a Nothing list and otherwise compares the tray count and then each
        ' tray in order.
        Dim instance As CInputUnit = objInfo

        ' トレイリスト
        If Not (Me.TrayList.Equals(instance.TrayList)) Then
            Return False
        End If

        instance = Nothing
        Return True
    End Function

End Class

''' <summary>
''' 装備備品資源情報 - CMemory
''' </summary>
''' <remarks>搬送装置データ類存在有無等の可否を確認し搬送部に格納するクラス</remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CMemory

    ' インストール情報
    Private myInstalled As String = ""

    ' 最大容量
    Private myCapacity As String = ""

    ''' <summary>
    ''' インストールされた容量
    ''' </summary>
    Public Property Installed() As String
        Get
            ' Installed and Capacity are plain text here. Unlike CHdd, this class has no Boolean
            ' view of Installed, so any text is accepted and stored as given.
            Return myInstalled
        End Get
        Set(ByVal Value As String)
            myInstalled = Value
        End Set
    End Property


    ''' <summary>
    ''' 最大容量
    ''' </summary>
    Public Property Capacity() As String
        Get
            Return myCapacity
        End Get
        Set(ByVal Value As String)
            myCapacity = Value
        End Set
    End Property


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' 自身のオブジェクトから新しいインスタンスを生成します
    ''' </summary>
    Public Function Copy() As CMemory

        ' インスタンスの生成
        Dim instance As New CMemory

        ' Only the two strings are copied, so the copy is fully independent of this object.
        With instance
            ' インストール情報
            .Installed = Me.Installed
            ' 最大容量
            .Capacity = Me.Capacity
        End With

        ' インスタンスを返します
        Return instance

    End Function


    ''' <summary>
    ''' 自インスタンスと比較対象インスタンスの内容が同一かどうか確認する
    ''' (インスタンス内の各値の一致を比較する)
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True:一致する、False:一致しない</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Equals(ByVal objInfo As CMemory) As Boolean
        ' The argument and this instance's two strings must not be Nothing. The comparison is
        ' ordinal and stops at the first differing value.
        Dim instance As CMemory = objInfo

        ' インストール情報
        If Not (Me.Installed.Equals(instance.Installed)) Then
            Return False
        End If

        ' 最大容量
        If Not (Me.Capacity.Equals(instance.Capacity)) Then
            Return False
        End If

        instance = Nothing
        Return True
    End Function
End Class

''' <summary>
''' 装備備品資源情報 - 排紙仕分機能
''' </summary>
''' <remarks>搬送装置データ類存在有無等の可否を確認し搬送部に格納するクラス</remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class COutputFunction

    ' Shift
    Private myShift As String = ""
    ' MailBin
    Private myMailBin As String = ""
    ' CornerStaple
    Private myCornerStaple As String = ""
    ' SideStaple
    Private mySideStaple As String = ""
    ' CenterStaple
    Private myCenterStaple As String = ""
    ' Punch2Point
    Private myPunch2Point As String = ""
    ' Punch3Point
    Private myPunch3Point As String = ""
    ' Punch4Point
    Private myPunch4Point As String = ""
    ' CenterFold
    Private myCenterFold As String = ""
    ' MultiCenterFold
    Private myMultiCenterFold As String = ""
    ' ZFold
    Private myZFold As String = ""
    ' ZigzagFold
    Private myZigzagFold As String = ""
    ' LetterFold
    Private myLetterFold As String = ""
    ' MultiLetterFold
    Private myMultiLetterFold As String = ""
    ' DoubleParallelFold
    Private myDoubleParallelFold As String = ""
    ' MagazineFolding
    Private myMagazineFolding As String = ""
    ' GateFold
    Private myGateFold As String = ""
    ' SaddleStich
    Private mySaddleStich As String = ""
    ' PerfectBinding
    Private myPerfectBinding As String = ""
    ' CoverInsert
    Private myCoverInsert As String = ""
    ' Trimming
    Private myTrimming As String = ""


    ''' <summary>
    ''' Shift
    ''' </summary>
    Public Property Shift() As String
        Get
            ' Each of the 21 finishing values is free text that starts as an empty string. This
            ' class enforces no format on any of them.
            Return myShift
        End Get
        Set(ByVal Value As String)
            myShift = Value
        End Set
    End Property

    ''' <summary>
    ''' MailBin
    ''' </summary>
    Public Property MailBin() As String
        Get
            Return myMailBin
        End Get
        Set(ByVal Value As String)
            myMailBin = Value
        End Set
    End Property

    ''' <summary>
    ''' CornerStaple
    ''' </summary>
    Public Property CornerStaple() As String
        Get
            Return myCornerStaple
        End Get
        Set(ByVal Value As String)
            myCornerStaple = Value
        End Set
    End Property

    ''' <summary>
    ''' SideStaple
    ''' </summary>
    Public Property SideStaple() As String
        Get
            Return mySideStaple
        End Get
        Set(ByVal Value As String)
            mySideStaple = Value
        End Set
    End Property

    ''' <summary>
    ''' CenterStaple
    ''' </summary>
    Public Property CenterStaple() As String
        Get
            Return myCenterStaple
        End Get
        Set(ByVal Value As String)
            myCenterStaple = Value
        End Set
    End Property

    ''' <summary>
    ''' Punch2Point
    ''' </summary>
    Public Property Punch2Point() As String
        Get
            Return myPunch2Point
        End Get
        Set(ByVal Value As String)
            myPunch2Point = Value
        End Set
    End Property

    ''' <summary>
    ''' Punch3Point
    ''' </summary>
    Public Property Punch3Point() As String
        Get
            Return myPunch3Point
        End Get
        Set(ByVal Value As String)
            myPunch3Point = Value
        End Set
    End Property

    ''' <summary>
    ''' Punch4Point
    ''' </summary>
    Public Property Punch4Point() As String
        Get
            Return myPunch4Point
        End Get
        Set(ByVal Value As String)
            myPunch4Point = Value
        End Set
    End Property

    ''' <summary>
    ''' CenterFold
    ''' </summary>
    Public Property CenterFold() As String
        Get
            Return myCenterFold
        End Get
        Set(ByVal Value As String)
            myCenterFold = Value
        End Set
    End Property

    ''' <summary>
    ''' MultiCenterFold
    ''' </summary>
    Public Property MultiCenterFold() As String
        Get
            Return myMultiCenterFold
        End Get
        Set(ByVal Value As String)
            myMultiCenterFold = Value
        End Set
    End Property

    ''' <summary>
    ''' ZFold
    ''' </summary>
    Public Property ZFold() As String
        Get
            Return myZFold
        End Get
        Set(ByVal Value As String)
            myZFold = Value
        End Set
    End Property

    ''' <summary>
    ''' ZigzagFold
    ''' </summary>
    Public Property ZigzagFold() As String
        Get
            Return myZigzagFold
        End Get
        Set(ByVal Value As String)
            myZigzagFold = Value
        End Set
    End Property

    ''' <summary>
    ''' LetterFold
    ''' </summary>
    Public Property LetterFold() As String
        Get
            Return myLetterFold
        End Get
        Set(ByVal Value As String)
            myLetterFold = Value
        End Set
    End Property

    ''' <summary>
    ''' MultiLetterFold
    ''' </summary>
    Public Property MultiLetterFold() As String
        Get
            Return myMultiLetterFold
        End Get
        Set(ByVal Value As String)
            myMultiLetterFold = Value
        End Set
    End Property

    ''' <summary>
    ''' DoubleParallelFold
    ''' </summary>
    Public Property DoubleParallelFold() As String
        Get
            Return myDoubleParallelFold
        End Get
        Set(ByVal Value As String)
            myDoubleParallelFold = Value
        End Set
    End Property

    ''' <summary>
    ''' MagazineFolding
    ''' </summary>
    Public Property MagazineFolding() As String
        Get
            Return myMagazineFolding
        End Get
        Set(ByVal Value As String)
            myMagazineFolding = Value
        End Set
    End Property

    ''' <summary>
    ''' GateFold
    ''' </summary>
    Public Property GateFold() As String
        Get
            Return myGateFold
        End Get
        Set(ByVal Value As String)
            myGateFold = Value
        End Set
    End Property

    ''' <summary>
    ''' SaddleStich
    ''' </summary>
    Public Property SaddleStich() As String
        Get
            Return mySaddleStich
        End Get
        Set(ByVal Value As String)
            mySaddleStich = Value
        End Set
    End Property

    ''' <summary>
    ''' PerfectBinding
    ''' </summary>
    Public Property PerfectBinding() As String
        Get
            Return myPerfectBinding
        End Get
        Set(ByVal Value As String)
            myPerfectBinding = Value
        End Set
    End Property

    ''' <summary>
    ''' CoverInsert
    ''' </summary>
    Public Property CoverInsert() As String
        Get
            Return myCoverInsert
        End Get
        Set(ByVal Value As String)
            myCoverInsert = Value
        End Set
    End Property

    ''' <summary>
    ''' Trimming
    ''' </summary>
    Public Property Trimming() As String
        Get
            Return myTrimming
        End Get
        Set(ByVal Value As String)
            myTrimming = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 自身のオブジェクトから新しいインスタンスを生成します
    ''' </summary>
    Public Function Copy() As COutputFunction

        ' インスタンスの生成
        Dim instance As New COutputFunction

        ' All 21 values are copied here. A property added to the class must also be added both
        ' here and in Equals; otherwise copies drop it and comparisons ignore it.
        With instance
            ' Shift
            .Shift = Me.Shift
            ' MailBin
            .MailBin = Me.MailBin
            ' CornerStaple
            .CornerStaple = Me.CornerStaple
            ' SideStaple
            .SideStaple = Me.SideStaple
            ' CenterStaple
            .CenterStaple = Me.CenterStaple
            ' Punch2Point
            .Punch2Point = Me.Punch2Point
            ' Punch3Point
            .Punch3Point = Me.Punch3Point
            ' Punch4Point
            .Punch4Point = Me.Punch4Point
            ' CenterFold
            .CenterFold = Me.CenterFold
            ' MultiCenterFold
            .MultiCenterFold = Me.MultiCenterFold
            ' ZFold
            .ZFold = Me.ZFold
            ' ZigzagFold
            .ZigzagFold = Me.ZigzagFold
            ' LetterFold
            .LetterFold = Me.LetterFold
            ' MultiLetterFold
            .MultiLetterFold = Me.MultiLetterFold
            ' DoubleParallelFold
            .DoubleParallelFold = Me.DoubleParallelFold
            ' MagazineFolding
            .MagazineFolding = Me.MagazineFolding
            ' GateFold
            .GateFold = Me.GateFold
            ' SaddleStich
            .SaddleStich = Me.SaddleStich
            ' PerfectBinding
            .PerfectBinding = Me.PerfectBinding
            ' CoverInsert
            .CoverInsert = Me.CoverInsert
            ' Trimming
            .Trimming = Me.Trimming
        End With

        ' インスタンスを返します
        Return instance

    End Function

    ''' <summary>
    ''' 自インスタンスと比較対象インスタンスの内容が同一かどうか確認する
    ''' (インスタンス内の各値の一致を比較する)
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True:一致する、False:一致しない</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Equals(ByVal objInfo As COutputFunction) As Boolean
        ' The argument must not be Nothing. The 21 values are compared in declaration order, and
        ' the first difference returns at once: a differing CornerStaple returns False without
        ' SideStaple or any later value being looked at.
        Dim instance As COutputFunction = objInfo

        ' Shift
        If Not (Me.Shift.Equals(instance.Shift)) Then
            Return False
        End If
        ' MailBin
        If Not (Me.MailBin.Equals(instance.MailBin)) Then
            Return False
        End If
        ' CornerStaple
        If Not (Me.CornerStaple.Equals(instance.CornerStaple)) Then
            Return False
        End If
        ' SideStaple
        If Not (Me.SideStaple.Equals(instance.SideStaple)) Then
            Return False
        End If
        ' CenterStaple
        If Not (Me.CenterStaple.Equals(instance.CenterStaple)) Then
            Return False
        End If
        ' Punch2Point
        If Not (Me.Punch2Point.Equals(instance.Punch2Point)) Then
            Return False
        End If
        ' Punch3Point
        If Not (Me.Punch3Point.Equals(instance.Punch3Point)) Then
            Return False
        End If
        ' Punch4Point
        If Not (Me.Punch4Point.Equals(instance.Punch4Point)) Then
            Return False
        End If
        ' CenterFold
        If Not (Me.CenterFold.Equals(instance.CenterFold)) Then
            Return False
        End If
        ' MultiCenterFold
        If Not (Me.MultiCenterFold.Equals(instance.MultiCenterFold)) Then
            Return False
        End If
        ' ZFold
        If Not (Me.ZFold.Equals(instance.ZFold)) Then
            Return False
        End If
        ' ZigzagFold
        If Not (Me.ZigzagFold.Equals(instance.ZigzagFold)) Then
            Return False
        End If
        ' LetterFold
        If Not (Me.LetterFold.Equals(instance.LetterFold)) Then
            Return False
        End If
        ' MultiLetterFold
        If Not (Me.MultiLetterFold.Equals(instance.MultiLetterFold)) Then
            Return False
        End If
        ' DoubleParallelFold
        If Not (Me.DoubleParallelFold.Equals(instance.DoubleParallelFold)) Then
            Return False
        End If
        ' MagazineFolding
        If Not (Me.MagazineFolding.Equals(instance.MagazineFolding)) Then
            Return False
        End If
        ' GateFold
        If Not (Me.GateFold.Equals(instance.GateFold)) Then
            Return False
        End If
        ' SaddleStich
        If Not (Me.SaddleStich.Equals(instance.SaddleStich)) Then
            Return False
        End If
        ' PerfectBinding
        If Not (Me.PerfectBinding.Equals(instance.PerfectBinding)) Then
            Return False
        End If
        ' CoverInsert
        If Not (Me.CoverInsert.Equals(instance.CoverInsert)) Then
            Return False
        End If
        ' Trimming
        If Not (Me.Trimming.Equals(instance.Trimming)) Then
            ' Trimming is the last check, so reaching the final Return means all 21 values matched
            ' exactly, case included.
            Return False
        End If
        instance = Nothing
        Return True
    End Function
End Class

''' <summary>
''' 排紙仕分装置情報
''' </summary>
''' <remarks>搬送装置データ類存在有無等の可否を確認し搬送部に格納するクラス</remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class COutputUnit

    '----- 2008/06/26 排紙仕分装置情報追加 -----

    ' 名称
    Private myName As String = ""

    ' 排紙仕分機能
    Private myOutputFunction As New COutputFunction

    ''' <summary>
    ''' 名称
    ''' </summary>
    Public Property Name() As String
        Get
            ' Name is plain text. OutputFunction starts as a new COutputFunction, so a fresh unit
            ' has every finishing value empty.
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property

    ''' <summary>
    ''' 排紙仕分機能
    ''' </summary>
    Public Property OutputFunction() As COutputFunction
        Get
            Return myOutputFunction
        End Get
        Set(ByVal Value As COutputFunction)
            myOutputFunction = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 自身のオブジェクトから新しいインスタンスを生成します
    ''' </summary>
    Public Function Copy() As COutputUnit

        ' インスタンスの生成
        Dim instance As New COutputUnit

        ' OutputFunction is copied through its own Copy, so changing the copy's finishing values
        ' leaves this unit unchanged.
        With instance
            ' 名称
            .Name = Me.Name
            ' 排紙仕分機能
            .OutputFunction = Me.OutputFunction.Copy
        End With

        ' インスタンスを返します
        Return instance

    End Function

    ''' <summary>
    ''' 自インスタンスと比較対象インスタンスの内容が同一かどうか確認する
    ''' (インスタンス内の各値の一致を比較する)
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True:一致する、False:一致しない</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Equals(ByVal objInfo As COutputUnit) As Boolean
        ' objInfo and its OutputFunction must not be Nothing, because COutputFunction.Equals reads
        ' the argument's members without a check. Name is compared first, then all 21 finishing
        ' values.
        Dim instance As COutputUnit = objInfo

        ' 名称
        If Not (Me.Name.Equals(instance.Name)) Then
            Return False
        End If
        ' 排紙仕分機能
        If Not (Me.OutputFunction.Equals(instance.OutputFunction)) Then
            Return False
        End If

        instance = Nothing
        Return True
    End Function
End Class

''' <summary>
''' PdlInfo
''' </summary>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CPdlInfo
    'PDL種類情報
    Private myPdlType As String = ""
    ' バージョン情報
    Private myVersion As String = ""
    ' コントローラー情報
    Private myControllerInfo As String = ""

    ''' <summary>
    ''' PDL種類情報 getアクセサ・setアクセサ
    ''' </summary>
    Public Property PdlType() As String
        Get
            ' PdlType, Version and ControllerInfo are free text. Version is not parsed, so "1.0"
            ' and "1.00" compare unequal in Equals.
            Return myPdlType
        End Get
        Set(ByVal Value As String)
            myPdlType = Value
        End Set
    End Property

    ''' <summary>
    ''' バージョン情報 getアクセサ・setアクセサ
    ''' </summary>
    Public Property Version() As String
        Get
            Return myVersion
        End Get
        Set(ByVal Value As String)
            myVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' コントローラ情報 getアクセサ・setアクセサ
    ''' </summary>
    Public Property ControllerInfo() As String
        Get
            Return myControllerInfo
        End Get
        Set(ByVal Value As String)
            myControllerInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' 自身のオブジェクトから新しいインスタンスを生成します
    ''' </summary>
    Public Function Copy() As CPdlInfo

        ' インスタンスの生成
        Dim instance As New CPdlInfo

        ' All three members are strings, so assigning them directly gives an independent copy.
        With instance
            ' PDL種類情報
            .PdlType = Me.PdlType
            ' バージョン情報
            .Version = Me.Version
            ' コントローラー情報
            .ControllerInfo = Me.ControllerInfo
        End With

        ' インスタンスを返します
        Return instance

    End Function


    ''' <summary>
    ''' 自インスタンスと比較対象インスタンスの内容が同一かどうか確認する
    ''' (インスタンス内の各値の一致を比較する)
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True:一致する、False:一致しない</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Equals(ByVal objInfo As CPdlInfo) As Boolean
        ' The argument must not be Nothing. PdlType, Version and ControllerInfo are compared in
        ' that order with ordinal, case-sensitive comparison.
        Dim instance As CPdlInfo = objInfo

        ' PDL種類情報
        If Not (Me.PdlType.Equals(instance.PdlType)) Then
            Return False
        End If

        ' バージョン情報
        If Not (Me.Version.Equals(instance.Version)) Then
            Return False
        End If

        ' コントローラー情報
        If Not (Me.ControllerInfo.Equals(instance.ControllerInfo)) Then
            Return False
        End If

        instance = Nothing
        Return True
    End Function

End Class

''' <summary>
''' PDL情報コレクション
''' </summary>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CPdlInfoCollection
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As CPdlInfo
        Get
            ' XmlSerializer reads the element type from this typed default indexer and uses Add
            ' when deserializing. An index outside 0 to Count - 1 throws
            ' ArgumentOutOfRangeException.
            Return CType(Me.List(index), CPdlInfo)
        End Get
        Set(ByVal Value As CPdlInfo)
            Me.List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CPdlInfo) As Integer
        ' Returns the new element's zero-based index. CollectionBase rejects a Nothing value with
        ' ArgumentNullException, so Copy and Equals can call methods on every element.
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CPdlInfo) As Integer
        ' Matching is by reference. CPdlInfo declares only a typed Equals overload, so the untyped
        ' list's Object.Equals finds an element only when that same instance is passed, not an
        ' equal copy.
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CPdlInfo)
        ' CollectionBase throws ArgumentException when the value is not in the list. When the same
        ' instance appears more than once, only the first occurrence is removed.
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CPdlInfo) As Boolean
        Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' 自身のインスタンスを基にして新しいインスタンスを生成し、返します。
    ''' </summary>
    ''' <returns>インスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CPdlInfoCollection

        ' インスタンスの生成
        Dim instance As New CPdlInfoCollection

        ' Each element is copied through CPdlInfo.Copy, keeping the same order. An empty
        ' collection gives an empty copy.
        Dim index As Integer
        ' 各配列に対して以下繰り返し
        For index = 0 To Me.Count - 1

            ' 配列コピー
            instance.Add(Me.Item(index).Copy)

        Next

        ' インスタンスを返します。
        Return instance

    End Function


    ''' <summary>
    ''' 指定された情報と一致するか判定します。
    ''' </summary>
    ''' <param name="objInfo">比較元情報</param>
    ''' <returns>
    ''' PDL情報コレクションの情報が一致すると、Trueを返します。<br/>
    ''' 一致しない場合、Falseを返します。
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean

        ' 比較元情報がない場合
        If (objInfo Is Nothing) Then
            ' A Nothing argument gives False instead of an exception.
            Return False
        End If

        ' 要素数が異なる場合
        If (objInfo.Count <> Me.Count) Then
            '一致しない
            Return False
        End If

        ' The earlier count check ensures objInfo has an element at every index that the loop
        ' visits. Order matters, because elements are paired by position.
        Dim index As Integer

        ' 各要素に対して以下繰り返し
        For index = 0 To Me.Count - 1

            ' 各設定値が不一致の場合
            If Not (objInfo.Item(index).Equals(Me.Item(index))) Then
                '一致しない
                Return False
            End If

        Next

        '一致します
        Return True

    End Function

End Class

''' <summary>
''' 帳票設定コレクション
''' </summary>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CReportPrintCollection
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As String
        Get
            ' The elements are strings, so CStr returns each one exactly as it was stored.
            Return CStr(Me.List(index))
        End Get
        Set(ByVal Value As String)
            Me.List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As String) As Integer
        ' CollectionBase rejects Nothing with ArgumentNullException, so the collection never holds
        ' a Nothing string.
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As String) As Integer
        ' Unlike the object collections in this file, IndexOf, Contains and Remove match by string
        ' value, because String overrides Equals(Object). For example, Contains("A4") finds any
        ' element equal to "A4", with case counting.
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As String)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As String)
        ' CollectionBase throws ArgumentException when no element equals the value. Otherwise only
        ' the first equal element is removed.
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As String) As Boolean
        Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' 自身のインスタンスを基にして新しいインスタンスを生成し、返します。
    ''' </summary>
    ''' <returns>インスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CReportPrintCollection

        ' インスタンスの生成
        Dim instance As New CReportPrintCollection

        ' Adding the same string references is enough for an independent copy, because strings
        ' cannot be changed in place.
        Dim index As Integer
        ' 各配列に対して以下繰り返し
        For index = 0 To Me.Count - 1

            ' 配列コピー
            instance.Add(Me.Item(index))

        Next

        ' インスタンスを返します。
        Return instance

    End Function


    ''' <summary>
    ''' 指定された情報と一致するか判定します。
    ''' </summary>
    ''' <param name="objInfo">比較元情報</param>
    ''' <returns>
    ''' 帳票設定コレクションの情報が一致すると、Trueを返します。<br/>
    ''' 一致しない場合、Falseを返します。
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean

        ' 比較元情報がない場合
        If (objInfo Is Nothing) Then
            ' A Nothing argument gives False instead of an exception.
            Return False
        End If

        ' 要素数が異なる場合
        If (objInfo.Count <> Me.Count) Then
            '一致しない
            Return False
        End If

        ' Elements are paired by position, so ["A","B"] and ["B","A"] pass the count check but
        ' differ at index 0, and Equals returns False.
        Dim index As Integer

        ' 各要素に対して以下繰り返し
        For index = 0 To Me.Count - 1

            ' 各設定値が不一致の場合
            If Not (objInfo.Item(index).Equals(Me.Item(index))) Then
                '一致しない
                Return False
            End If

        Next

        '一致します
        Return True

    End Function
End Class

''' <summary>
''' トレイ
''' </summary>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CTray
    ' トレイID
    Private myTrayID As String = ""
    ' No認識方式
    Private myType As String = ""
    ' 名称
    Private myName As String = ""
    ' 対応用紙サイズ
    Private myPaperSize As New CTrayUnitPaperSize
    ' 広さ情報サポート
    Private myWide As String = ""
    ' 用紙メディア対応
    Private myMediaType As String = ""
    ' 現在用紙情報
    Private myCurrentLevel As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonPaperCurrentLevel()

    ''' <summary>
    ''' トレイID
    ''' </summary>
    Public Property TrayID() As String
        Get
            ' The text values start empty. PaperSize and CurrentLevel are created together with
            ' the tray, so Copy and Equals can call into them on a fresh tray.
            Return myTrayID
        End Get
        Set(ByVal value As String)
            myTrayID = value
        End Set
    End Property

    ''' <summary>
    ''' No認識方式
    ''' </summary>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal value As String)
            myType = value
        End Set
    End Property

    ''' <summary>
    ''' 名称
    ''' </summary>
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property

    ''' <summary>
    ''' 対応用紙サイズ
    ''' </summary>
    Public Property PaperSize() As CTrayUnitPaperSize
        Get
            Return myPaperSize
        End Get
        Set(ByVal Value As CTrayUnitPaperSize)
            myPaperSize = Value
        End Set
    End Property

    ''' <summary>
    ''' 広さ情報サポート
    ''' </summary>
    Public Property Wide() As String
        Get
            Return myWide
        End Get
        Set(ByVal value As String)
            myWide = value
        End Set
    End Property

    ''' <summary>
    ''' 用紙メディア対応
    ''' </summary>
    Public Property MediaType() As String
        Get
            Return myMediaType
        End Get
        Set(ByVal value As String)
            myMediaType = value
        End Set
    End Property

    ''' <summary>
    ''' 現在用紙情報
    ''' </summary>
    Public Property CurrentLevel() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonPaperCurrentLevel
        Get
            Return myCurrentLevel
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonPaperCurrentLevel)
            myCurrentLevel = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 自身のオブジェクトから新しいインスタンスを生成します
    ''' </summary>
    Public Function Copy() As CTray

        ' インスタンスの生成
        Dim instance As New CTray

        ' The strings are assigned directly. PaperSize and CurrentLevel are replaced by their own
        ' Copy results, so the copy does not share those two member references.
        With instance
            ' トレイID
            .TrayID = Me.TrayID
            ' No認識方式
            .Type = Me.Type
            ' 名称
            .Name = Me.Name
            ' 対応用紙サイズ
            .PaperSize = Me.PaperSize.Copy
            ' 広さ情報サポート
            .Wide = Me.Wide
            ' 用紙メディア対応
            .MediaType = Me.MediaType
            ' 現在用紙情報
            .CurrentLevel = Me.CurrentLevel.Copy
        End With

        ' インスタンスを返します
        Return instance

    End Function

    ''' <summary>
    ''' 自インスタンスと比較対象インスタンスの内容が同一かどうか確認する
    ''' (インスタンス内の各値の一致を比較する)
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True:一致する、False:一致しない</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Equals(ByVal objInfo As CTray) As Boolean
        ' The argument, its PaperSize and CurrentLevel, and this tray's strings must not be
        ' Nothing. The seven members are compared in declaration order: PaperSize through
        ' CTrayUnitPaperSize.Equals and CurrentLevel through CCommonPaperCurrentLevel.Equals.
        Dim instance As CTray = objInfo

        ' トレイID
        If Not (Me.TrayID.Equals(instance.TrayID)) Then
            Return False
        End If
        ' No認識方式
        If Not (Me.Type.Equals(instance.Type)) Then
            Return False
        End If
        ' 名称
        If Not (Me.Name.Equals(instance.Name)) Then
            Return False
        End If
        ' 対応用紙サイズ
        If Not (Me.PaperSize.Equals(instance.PaperSize)) Then
            Return False
        End If
        ' 広さ情報サポート
        If Not (Me.Wide.Equals(instance.Wide)) Then
            Return False
        End If
        ' 用紙メディア対応
        If Not (Me.MediaType.Equals(instance.MediaType)) Then
            Return False
        End If
        ' 現在用紙情報
        If Not (Me.CurrentLevel.Equals(instance.CurrentLevel)) Then
            Return False
        End If
        instance = Nothing
        Return True
    End Function
End Class

''' <summary>
''' トレイコレクション
''' </summary>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CTrayCollection
    Inherits CollectionBase


    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="index"></param>
    ''' <value>value</value>
    ''' <returns>戻り値</returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CTray
        Get
            ' XmlSerializer reads the element type from this typed default indexer and uses Add
            ' when deserializing the tray list.
            Return CType(Me.List(index), CTray)
        End Get
        Set(ByVal Value As CTray)
            Me.List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns>戻り値</returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CTray) As Integer
        ' Returns the new tray's zero-based index. CollectionBase throws ArgumentNullException for
        ' Nothing, which is why Copy and Equals call each tray's methods without a null check.
        Return Me.List.Add(value)
    End Function

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns>戻り値</returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CTray) As Integer
        ' Matching is by reference, because CTray does not override Object.Equals. A copy made by
        ' CTray.Copy is therefore not found, even though the typed Equals would call it equal.
        Return Me.List.IndexOf(value)
    End Function

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
        Me.List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CTray)
        ' CollectionBase throws ArgumentException when this exact tray instance is not in the
        ' collection.
        Me.List.Remove(value)
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns>戻り値</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CTray) As Boolean
        Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' 自身のインスタンスを基にして新しいインスタンスを生成し、返します。
    ''' </summary>
    ''' <returns>インスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTrayCollection

        ' インスタンスの生成
        Dim instance As New CTrayCollection

        ' Each tray is copied through CTray.Copy, so the new collection holds new tray objects in
        ' the same order. An empty collection gives an empty copy.
        Dim index As Integer
        ' 各配列に対して以下繰り返し
        For index = 0 To Me.Count - 1

            ' 配列コピー
            instance.Add(Me.Item(index).Copy)

        Next

        ' インスタンスを返します。
        Return instance

    End Function


    ''' <summary>
    ''' 指定された情報と一致するか判定します。
    ''' </summary>
    ''' <param name="objInfo">比較元情報</param>
    ''' <returns>
    ''' トレイコレクションの情報が一致すると、Trueを返します。<br/>
    ''' 一致しない場合、Falseを返します。
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CTrayCollection) As Boolean

        ' 比較元情報がない場合
        If (objInfo Is Nothing) Then
            ' A Nothing argument gives False instead of an exception.
            Return False
        End If

        ' 要素数が異なる場合
        If (objInfo.Count <> Me.Count) Then
            '一致しない
            Return False
        End If

        ' Each pair is compared as objInfo's tray against this tray at the same index, so
        ' CTray.Equals decides every element, and order matters.
        Dim index As Integer

        ' 各要素に対して以下繰り返し
        For index = 0 To Me.Count - 1

            ' 各設定値が不一致の場合
            If Not (objInfo.Item(index).Equals(Me.Item(index))) Then
                '一致しない
                Return False
            End If

        Next

        '一致します
        Return True

    End Function
End Class

''' <summary>
''' 用紙サイズ
''' </summary>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CTrayUnitPaperSize
    ' 用紙サイズコード
    Private mySizeCode As String = ""
    ' 寸法
    Private myDimension As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonDimension()
    ' 紙送り方向
    Private myFeedDirection As String = ""

    ''' <summary>
    ''' 用紙サイズコード getアクセサ・setアクセサ
    ''' </summary>
    Public Property SizeCode() As String
        Get
            ' SizeCode and FeedDirection are free text that starts empty. Dimension is created
            ' together with the object, so Copy and Equals can call into it.
            Return mySizeCode
        End Get
        Set(ByVal Value As String)
            mySizeCode = Value
        End Set
    End Property

    ''' <summary>
    ''' 寸法 getアクセサ・setアクセサ
    ''' </summary>
    Public Property Dimension() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonDimension
        Get
            Return myDimension
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonDimension)
            myDimension = Value
        End Set
    End Property

    ''' <summary>
    ''' 紙送り方向 getアクセサ・setアクセサ
    ''' </summary>
    Public Property FeedDirection() As String
        Get
            Return myFeedDirection
        End Get
        Set(ByVal Value As String)
            myFeedDirection = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' 自身のオブジェクトから新しいインスタンスを生成します
    ''' </summary>
    Public Function Copy() As CTrayUnitPaperSize

        ' インスタンスの生成
        Dim instance As New CTrayUnitPaperSize

        ' Dimension is replaced by its own Copy result, while the two strings are assigned
        ' directly.
        With instance
            ' 用紙サイズコード
            .SizeCode = Me.SizeCode
            ' 寸法
            .Dimension = Me.Dimension.Copy
            ' 紙送り方向
            .FeedDirection = Me.FeedDirection
        End With

        ' インスタンスを返します
        Return instance

    End Function


    ''' <summary>
    ''' 自インスタンスと比較対象インスタンスの内容が同一かどうか確認する
    ''' (インスタンス内の各値の一致を比較する)
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True:一致する、False:一致しない</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
        ' The argument and its Dimension must not be Nothing. SizeCode, Dimension and
        ' FeedDirection are compared in that order, and the first mismatch returns False.
        Dim instance As CTrayUnitPaperSize = objInfo

        ' 用紙サイズコード
        If Not (Me.SizeCode.Equals(instance.SizeCode)) Then
            Return False
        End If

        ' 寸法
        If Not (Me.Dimension.Equals(instance.Dimension)) Then
            Return False
        End If

        ' 紙送り方向
        If Not (Me.FeedDirection.Equals(instance.FeedDirection)) Then
            Return False
        End If

        instance = Nothing
        Return True
    End Function
End Class
End Namespace
