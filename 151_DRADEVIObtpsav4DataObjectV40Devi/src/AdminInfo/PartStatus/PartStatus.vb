' Defines the status records for the parts of a device: the platen, the ADF, paper feed trays with
' their paper size, the HDD, a key device, output trays, toner, and CRds with its modem and
' controller states. Each record is a set of string properties that start as empty strings. Copy
' returns a new instance, and Equals compares each field in declaration order with ordinal string
' equality. A feed tray nests a CTrayStatusPaperSize, which nests a common dimension object, and
' Copy and Equals pass down that chain. Output trays, feed trays and toners each have a
' CollectionBase list whose Copy and Equals loop over the elements.
Imports System.Collections

Namespace AdminInfo.PartStatus

#Region " Platen "
    ''' <summary>上板情報クラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device.AdminInfo.PartStatus")> _
    Public Class CPlaten

#Region " メンバー変数 "

        ''' <summary>
        ''' Every string field in every class of this file starts as an empty string, so Equals can
        ''' call String.Equals on its own fields with no null check. Assigning Nothing to one of
        ''' them makes that instance's Equals fail.
        ''' </summary>
        Private myPaperExist As String = ""
        Private myOpen As String = ""
        Private myTemporaryRescue As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>原稿の有無</summary>
        Public Property PaperExist() As String
            Get
                Return Me.myPaperExist
            End Get
            Set(ByVal Value As String)
                Me.myPaperExist = Value
            End Set
        End Property

        ''' <summary>オープン</summary>
        Public Property Open() As String
            Get
                Return Me.myOpen
            End Get
            Set(ByVal Value As String)
                Me.myOpen = Value
            End Set
        End Property

        ''' <summary>一次救済</summary>
        Public Property TemporaryRescue() As String
            Get
                Return Me.myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                Me.myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As CPlaten
            ' All three fields are strings, so copying the references gives an independent record.
            ' Later sets on the copy do not touch this one.
            Dim objRet As New CPlaten

            objRet.PaperExist = Me.PaperExist
            objRet.Open = Me.Open
            objRet.TemporaryRescue = Me.TemporaryRescue

            Return objRet
        End Function


        ''' <summary>
        ''' Compares PaperExist, Open and TemporaryRescue in that order and returns at the first
        ''' difference. The comparison is ordinal and case-sensitive, so "X" and "x" differ. objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPlaten) As Boolean

            With objInfo
                If Not Me.PaperExist.Equals(.PaperExist) Then
                    Return False
                End If
                If Not Me.Open.Equals(.Open) Then
                    Return False
                End If
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class
#End Region

#Region " Adf "

    ''' <summary> ADF情報クラス </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device.AdminInfo.PartStatus")> _
    Public Class CAdfStatus

#Region " メンバー変数 "

        ''' <summary>
        ''' Same shape as CPlaten with Type added, and Type is the first field copied and compared.
        ''' </summary>
        Private myType As String = ""
        Private myPaperExist As String = ""
        Private myOpen As String = ""
        Private myTemporaryRescue As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>ADF種別</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>原稿の有無</summary>
        Public Property PaperExist() As String
            Get
                Return Me.myPaperExist
            End Get
            Set(ByVal Value As String)
                Me.myPaperExist = Value
            End Set
        End Property

        ''' <summary>オープン</summary>
        Public Property Open() As String
            Get
                Return Me.myOpen
            End Get
            Set(ByVal Value As String)
                Me.myOpen = Value
            End Set
        End Property

        ''' <summary>一次救済</summary>
        Public Property TemporaryRescue() As String
            Get
                Return Me.myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                Me.myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As CAdfStatus
            Dim objRet As New CAdfStatus

            objRet.Type = Me.Type
            objRet.PaperExist = Me.PaperExist
            objRet.Open = Me.Open
            objRet.TemporaryRescue = Me.TemporaryRescue

            Return objRet
        End Function


        ''' <summary>
        ''' A Type mismatch returns False before PaperExist, Open and TemporaryRescue are read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAdfStatus) As Boolean

            With objInfo
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.PaperExist.Equals(.PaperExist) Then
                    Return False
                End If
                If Not Me.Open.Equals(.Open) Then
                    Return False
                End If
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class

#End Region


#Region " FeedTray "

    ''' <summary>給紙トレイ情報クラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatus

#Region " メンバー変数 "

        Private myType As String = ""
        Private myName As String = ""
        Private myPaperStatus As String = ""
        ''' <summary>
        ''' Created with the tray so Copy and Equals can call PaperSize directly. Replacing it with
        ''' Nothing through the property makes both calls fail.
        ''' </summary>
        Private myPaperSize As New CTrayStatusPaperSize
        Private myPaperType As String = ""
        Private myRemain As String = ""
        Private myTemporaryRescue As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>給紙トレイ種類</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>本体トレイ名称</summary>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        ''' <summary>給紙状態</summary>
        Public Property PaperStatus() As String
            Get
                Return Me.myPaperStatus
            End Get
            Set(ByVal Value As String)
                Me.myPaperStatus = Value
            End Set
        End Property

        ''' <summary>用紙サイズ情報</summary>
        Public Property PaperSize() As CTrayStatusPaperSize
            Get
                Return Me.myPaperSize
            End Get
            Set(ByVal Value As CTrayStatusPaperSize)
                ' Stores the given instance as it is, so a caller that keeps the reference can
                ' still change this tray's size data.
                myPaperSize = Value
            End Set
        End Property

        ''' <summary>用紙種類名称</summary>
        Public Property PaperType() As String
            Get
                Return Me.myPaperType
            End Get
            Set(ByVal Value As String)
                Me.myPaperType = Value
            End Set
        End Property

        ''' <summary>用紙残量</summary>
        Public Property Remain() As String
            Get
                Return Me.myRemain
            End Get
            Set(ByVal Value As String)
                Me.myRemain = Value
            End Set
        End Property

        ''' <summary>一次救済</summary>
        Public Property TemporaryRescue() As String
            Get
                Return Me.myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                Me.myTemporaryRescue = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' PaperSize is rebuilt with CTrayStatusPaperSize.Copy, so the new tray gets its own size
        ''' object. The other six fields are strings and are assigned directly.
        ''' </summary>
        Public Function Copy() As CFeedTrayStatus
            Dim objRet As New CFeedTrayStatus

            objRet.Type = Me.Type
            objRet.Name = Me.Name
            objRet.PaperStatus = Me.PaperStatus
            objRet.PaperSize = Me.PaperSize.Copy()
            objRet.PaperType = Me.PaperType
            objRet.Remain = Me.Remain
            objRet.TemporaryRescue = Me.TemporaryRescue

            Return objRet
        End Function

        Public Function Equals(ByVal objInfo As CFeedTrayStatus) As Boolean

            With objInfo
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.PaperStatus.Equals(.PaperStatus) Then
                    Return False
                End If
                ' Calls CTrayStatusPaperSize.Equals, which compares SizeCode, Dimension and
                ' FeedDirection. A difference in size therefore returns False before PaperType,
                ' Remain and TemporaryRescue are checked.
                If Not Me.PaperSize.Equals(.PaperSize) Then
                    Return False
                End If
                If Not Me.PaperType.Equals(.PaperType) Then
                    Return False
                End If
                If Not Me.Remain.Equals(.Remain) Then
                    Return False
                End If
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If
            End With

            Return True

        End Function

    End Class

#End Region

#Region " TrayStatusPaperSize "

    ''' <summary>用紙サイズ情報クラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device.AdminInfo.PartStatus")> _
    Public Class CTrayStatusPaperSize

#Region " メンバー変数 "

        Private mySizeCode As String = ""
        ''' <summary>
        ''' The type is written with its full name from the Common namespace. It is created here so
        ''' Copy and Equals can call Dimension.Copy and Dimension.Equals without a null check.
        ''' </summary>
        Private myDimension As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CCommonDimension
        Private myFeedDirection As String = ""

#End Region

#Region " プロパティ "

        Public Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal Value As String)
                Me.mySizeCode = Value
            End Set
        End Property

        Public Property Dimension() As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CCommonDimension
            Get
                Return Me.myDimension
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CCommonDimension)
                Me.myDimension = Value
            End Set
        End Property

        Public Property FeedDirection() As String
            Get
                Return Me.myFeedDirection
            End Get
            Set(ByVal Value As String)
                Me.myFeedDirection = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As CTrayStatusPaperSize
            Dim objRet As New CTrayStatusPaperSize

            objRet.SizeCode = Me.SizeCode
            ' Dimension goes through its own Copy instead of being assigned by reference. SizeCode
            ' and FeedDirection are strings and can be shared.
            objRet.Dimension = Me.Dimension.Copy()
            objRet.FeedDirection = Me.FeedDirection

            Return objRet
        End Function


        Public Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean

            With objInfo
                If Not Me.SizeCode.Equals(.SizeCode) Then
                    Return False
                End If
                ' What counts as an equal dimension is decided by CCommonDimension.Equals.
                If Not Me.Dimension.Equals(.Dimension) Then
                    Return False
                End If
                If Not Me.FeedDirection.Equals(.FeedDirection) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class

#End Region

#Region " Hdd "

    ''' <summary>ＨＤＤ情報クラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device.AdminInfo.PartStatus")> _
    Public Class CHdd

#Region " メンバー変数 "

        ''' <summary>
        ''' HDD record with Exist, Status and TemporaryRescue. It follows the same empty-string
        ''' default and the same in-order Copy and Equals as the other part records.
        ''' </summary>
        Private myExist As String = ""
        Private myStatus As String = ""
        Private myTemporaryRescue As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>ＨＤＤの有無</summary>
        Public Property Exist() As String
            Get
                Return Me.myExist
            End Get
            Set(ByVal Value As String)
                Me.myExist = Value
            End Set
        End Property

        ''' <summary>ＨＤＤ状態</summary>
        Public Property Status() As String
            Get
                Return Me.myStatus
            End Get
            Set(ByVal Value As String)
                Me.myStatus = Value
            End Set
        End Property

        ''' <summary>一次救済</summary>
        Public Property TemporaryRescue() As String
            Get
                Return Me.myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                Me.myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As CHdd
            Dim objRet As New CHdd

            objRet.Exist = Me.Exist
            objRet.Status = Me.Status
            objRet.TemporaryRescue = Me.TemporaryRescue

            Return objRet
        End Function


        ''' <summary>
        ''' Checks Exist, then Status, then TemporaryRescue, and returns False at the first
        ''' mismatch. objInfo must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHdd) As Boolean

            With objInfo
                If Not Me.Exist.Equals(.Exist) Then
                    Return False
                End If
                If Not Me.Status.Equals(.Status) Then
                    Return False
                End If
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class

#End Region

#Region " KeyDevice "

    ''' <summary>
    ''' Key device record in the same namespace, holding three strings that start empty. Copy and
    ''' Equals handle them in the order Type, Status, Installed.
    ''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device.AdminInfo.PartStatus")> _
    Public Class CKeyDevice

#Region " メンバー変数 "

        Private myType As String = ""
        Private myStatus As String = ""
        Private myInstalled As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>キーデバイス種類</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>キーデバイス状態</summary>
        Public Property Status() As String
            Get
                Return Me.myStatus
            End Get
            Set(ByVal Value As String)
                Me.myStatus = Value
            End Set
        End Property

        ''' <summary>デバイス実装状態</summary>
        Public Property Installed() As String
            Get
                Return Me.myInstalled
            End Get
            Set(ByVal Value As String)
                Me.myInstalled = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As CKeyDevice
            Dim objRet As New CKeyDevice

            objRet.Type = Me.Type
            objRet.Status = Me.Status
            objRet.Installed = Me.Installed

            Return objRet
        End Function


        ''' <summary>
        ''' Ordinal comparison of the three fields, so an Installed value differing only in letter
        ''' case counts as different. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CKeyDevice) As Boolean

            With objInfo
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Status.Equals(.Status) Then
                    Return False
                End If
                If Not Me.Installed.Equals(.Installed) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class

#End Region

#Region " OutputTray "

    ''' <summary>排紙トレイ情報クラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device.AdminInfo.PartStatus")> _
    Public Class COutputTray

#Region " メンバー変数 "

        ''' <summary>
        ''' Output tray record with only Type and Status. Both start empty, so two new instances
        ''' compare as equal.
        ''' </summary>
        Private myType As String = ""
        Private myStatus As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>排紙トレイの種類</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>排紙トレイ状態</summary>
        Public Property Status() As String
            Get
                Return Me.myStatus
            End Get
            Set(ByVal Value As String)
                Me.myStatus = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As COutputTray
            Dim objRet As New COutputTray

            objRet.Type = Me.Type
            objRet.Status = Me.Status

            Return objRet
        End Function


        ''' <summary>
        ''' Compares Type and then Status. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COutputTray) As Boolean

            With objInfo
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Status.Equals(.Status) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class


    ''' <summary>排紙トレイ情報リストクラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device.AdminInfo.PartStatus")> _
    Public Class COutputTrayStatusList
        Inherits CollectionBase

#Region " プロパティ "

        ''' <summary>
        ''' The getter casts the stored object with CType, so an object of another type put in
        ''' through the untyped IList interface would fail here with InvalidCastException.
        ''' XmlSerializer uses this indexer and Add to handle the collection.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COutputTray
            Get
                Return CType(List.Item(index), COutputTray)
            End Get
            Set(ByVal Value As COutputTray)
                List.Item(index) = Value
            End Set
        End Property

#End Region

#Region " メソッド "
        ''' <summary>
        ''' Returns the index where the tray was appended, which equals the previous Count.
        ''' </summary>
        Public Function Add(ByVal value As COutputTray) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Lookups use the inner list's Object.Equals. COutputTray does not override it, so only
        ''' the same instance is found, not a record with equal fields.
        ''' </summary>
        Public Function IndexOf(ByVal value As COutputTray) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Valid indexes run from 0 to Count. Any other index throws ArgumentOutOfRangeException
        ''' from CollectionBase.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As COutputTray)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As COutputTray)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As COutputTray) As Boolean
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' Builds a new list with COutputTray.Copy of each element, in the same order. The two
        ''' lists share no tray objects.
        ''' </summary>
        Public Function Copy() As COutputTrayStatusList
            Dim retObj As New COutputTrayStatusList
            For i As Integer = 0 To Me.Count - 1
                retObj.Add(Me.Item(i).Copy())
            Next

            Return retObj
        End Function

        ''' <summary>
        ''' Order matters. Two lists holding the same trays in a different order compare as False,
        ''' and lists of 2 and 3 items return False at the count check before any tray is compared.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COutputTrayStatusList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True

        End Function
#End Region


    End Class
#End Region

#Region " FeedTray "
    ''' <summary>給紙トレイ情報リストクラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatusList
        Inherits CollectionBase

#Region " プロパティ "

        ''' <summary>
        ''' Typed indexer over the inner list. The value is cast to CFeedTrayStatus on read, and
        ''' XmlSerializer uses this indexer and Add to handle the collection.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CFeedTrayStatus
            Get
                Return CType(List.Item(index), CFeedTrayStatus)
            End Get
            Set(ByVal Value As CFeedTrayStatus)
                List.Item(index) = Value
            End Set
        End Property

#End Region

#Region " メソッド "
        Public Function Add(ByVal value As CFeedTrayStatus) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Like the other lists in this file, IndexOf, Contains and Remove match by reference and
        ''' not by the field-by-field Equals.
        ''' </summary>
        Public Function IndexOf(ByVal value As CFeedTrayStatus) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CFeedTrayStatus)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CFeedTrayStatus)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CFeedTrayStatus) As Boolean
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' Each tray is copied with CFeedTrayStatus.Copy, which also rebuilds its paper size, so
        ''' nothing in the new list is shared at the tray or paper-size level.
        ''' </summary>
        Public Function Copy() As CFeedTrayStatusList
            Dim retObj As New CFeedTrayStatusList
            For i As Integer = 0 To Me.Count - 1
                retObj.Add(Me.Item(i).Copy())
            Next

            Return retObj
        End Function

        ''' <summary>
        ''' Checks for Nothing, then the count, then each position in turn. The work for each pair
        ''' of trays includes the nested paper size comparison.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFeedTrayStatusList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True

        End Function
#End Region


    End Class
#End Region

#Region " Toner "

    ''' <summary>トナー情報クラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatus

#Region " メンバー変数 "

        Private myColor As String = ""
        Private myExist As String = ""
        Private myStatus As String = ""
        Private myTemporaryRescue As String = ""
        ''' <summary>
        ''' The level is held as text like every other field, so Equals compares the characters
        ''' literally. "50" and "050" are therefore different levels.
        ''' </summary>
        Private myLevelPer As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>色種別</summary>
        Public Property Color() As String
            Get
                Return Me.myColor
            End Get
            Set(ByVal Value As String)
                Me.myColor = Value
            End Set
        End Property

        ''' <summary>トナーの有無</summary>
        Public Property Exist() As String
            Get
                Return Me.myExist
            End Get
            Set(ByVal Value As String)
                Me.myExist = Value
            End Set
        End Property

        ''' <summary>トナー状態</summary>
        Public Property Status() As String
            Get
                Return Me.myStatus
            End Get
            Set(ByVal Value As String)
                Me.myStatus = Value
            End Set
        End Property

        ''' <summary>一次救済</summary>
        Public Property TemporaryRescue() As String
            Get
                Return Me.myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                Me.myTemporaryRescue = Value
            End Set
        End Property

        ''' <summary>トナーレベルパーセンテージ</summary>
        Public Property LevelPer() As String
            Get
                Return Me.myLevelPer
            End Get
            Set(ByVal Value As String)
                Me.myLevelPer = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As CTonerStatus
            ' All five fields are strings, so assigning them gives a separate record.
            Dim objRet As New CTonerStatus

            objRet.Color = Me.Color
            objRet.Exist = Me.Exist
            objRet.Status = Me.Status
            objRet.TemporaryRescue = Me.TemporaryRescue
            objRet.LevelPer = Me.LevelPer

            Return objRet
        End Function


        ''' <summary>
        ''' Compares Color, Exist, Status, TemporaryRescue and LevelPer in that order with ordinal
        ''' equality. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTonerStatus) As Boolean

            With objInfo
                If Not Me.Color.Equals(.Color) Then
                    Return False
                End If
                If Not Me.Exist.Equals(.Exist) Then
                    Return False
                End If
                If Not Me.Status.Equals(.Status) Then
                    Return False
                End If
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If
                If Not Me.LevelPer.Equals(.LevelPer) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class
#End Region

#Region " トナー情報 "
    ''' <summary>トナー情報リストクラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatusList
        Inherits CollectionBase

#Region " プロパティ "

        ''' <summary>
        ''' Typed indexer over the inner list. Elements are cast to CTonerStatus on read, and
        ''' XmlSerializer uses this indexer and Add for the collection.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTonerStatus
            Get
                Return CType(List.Item(index), CTonerStatus)
            End Get
            Set(ByVal Value As CTonerStatus)
                List.Item(index) = Value
            End Set
        End Property

#End Region

#Region " メソッド "
        Public Function Add(ByVal value As CTonerStatus) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CTonerStatus) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTonerStatus)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTonerStatus)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTonerStatus) As Boolean
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' Copies each toner in order with CTonerStatus.Copy. An empty list gives an empty list.
        ''' </summary>
        Public Function Copy() As CTonerStatusList
            Dim retObj As New CTonerStatusList
            For i As Integer = 0 To Me.Count - 1
                retObj.Add(Me.Item(i).Copy())
            Next

            Return retObj
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count, then compares toners by position. A list
        ''' ordered [Black, Cyan] does not equal [Cyan, Black].
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTonerStatusList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True

        End Function
#End Region


    End Class
#End Region

#Region " Rds "

    ''' <summary>RDS状態情報クラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device.AdminInfo.PartStatus")> _
    Public Class CRds

#Region " メンバー変数 "

        ''' <summary>
        ''' Holds two strings, Modem and Controller, that start empty and are copied and compared in
        ''' that order.
        ''' </summary>
        Private myModem As String = ""
        Private myController As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>モデム状態</summary>
        Public Property Modem() As String
            Get
                Return Me.myModem
            End Get
            Set(ByVal Value As String)
                Me.myModem = Value
            End Set
        End Property

        ''' <summary>コントローラ状態</summary>
        Public Property Controller() As String
            Get
                Return Me.myController
            End Get
            Set(ByVal Value As String)
                Me.myController = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As CRds
            Dim objRet As New CRds

            objRet.Modem = Me.Modem
            objRet.Controller = Me.Controller

            Return objRet
        End Function


        ''' <summary>
        ''' A Modem difference returns False before Controller is read. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRds) As Boolean

            With objInfo
                If Not Me.Modem.Equals(.Modem) Then
                    Return False
                End If
                If Not Me.Controller.Equals(.Controller) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class

#End Region

End Namespace
