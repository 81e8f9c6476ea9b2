' Holds device part and status data as XML-serializable objects: toner status and a list of them,
' tray paper size, power, printer, scanner and system status. Each class keeps its values as
' strings, or as a nested object it owns. Its constructor sets every value to an empty string or a
' new object. Copy builds a fresh instance one member at a time, and a typed Equals overload
' compares member by member and stops at the first difference. Printer and scanner status also
' turn their State text into an enum and build a display string from State and Detail.
Option Strict Off
Option Explicit On
Imports System
Imports System.Xml.Serialization
Imports System.Collections

Namespace AdminInfo.PartStatus


#Region "Part/Status"

#Region "CTonerStatus"
    ''' <summary>
    ''' Device.AdminInfo.PartStatus.CTonerStatus
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatus
        Inherits Object

        ''' <summary>
        ''' Every CTonerStatus field is a plain string that the constructor sets to an empty string.
        ''' Equals can then call String.Equals on them directly, unless a caller assigns Nothing.
        ''' </summary>
        Private myColor As String
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

        Private myExist As String
        Public Property Exist() As String
            Get
                Return myExist
            End Get
            Set(ByVal Value As String)
                myExist = Value
            End Set
        End Property

        Private myStatus As String
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property

        Private myTemporaryRescue As String
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property

        Private myLevelPer As String
        ''' <summary>
        ''' LevelPer is stored as text and never parsed, so values that mean the same number can
        ''' still differ, for example "50" and "050" compare unequal in Equals.
        ''' </summary>
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting from empty strings rather than Nothing lets Copy and Equals run on a
            ' freshly built instance. Two default-constructed instances compare equal.
            Me.myColor = ""
            Me.myExist = ""
            Me.myStatus = ""
            Me.myTemporaryRescue = ""
            Me.myLevelPer = ""
        End Sub

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTonerStatus
            ' インスタンスを生成
            Dim aCloneObject As New CTonerStatus

            ' このインスタンス値をコピー
            With aCloneObject
                ' Strings are immutable, so assigning the same references still gives an
                ' independent copy: changing a property on the clone never changes the source.
                .Color = Me.Color
                .Exist = Me.Exist
                .Status = Me.Status
                .TemporaryRescue = Me.TemporaryRescue
                .LevelPer = Me.LevelPer
            End With

            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTonerStatus) As Boolean

            ' objInfo must not be Nothing, and neither may any property of this instance, because
            ' their Equals is called directly. A Nothing property on the objInfo side just yields
            ' False. String.Equals is ordinal and case-sensitive, so "Yes" and "yes" differ.
            With objInfo
                ' インスタンスの内容を比較して返す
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

            ' Reached only when all five properties matched.
            Return True
        End Function

    End Class
#End Region

    ''' <summary>
    ''' Device.AdminInfo.TonerStatusListの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatusList
        Inherits CollectionBase

        ''' <summary>
        ''' Items live in the CollectionBase inner list, and the indexer casts them back to
        ''' CTonerStatus. An index outside 0 to Count - 1 raises ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTonerStatus
            Get
                Return CType(List.Item(index), CTonerStatus)
            End Get
            Set(ByVal Value As CTonerStatus)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTonerStatus) As Integer
            ' Returns the zero-based position of the new item. CollectionBase validation rejects
            ' Nothing with ArgumentNullException, so no element is ever Nothing.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CTonerStatus) As Integer
            ' IndexOf, Contains and Remove find items with Object.Equals, which the typed Equals
            ' overload does not override. Matching is therefore by reference: a Copy of an item is
            ' not found even though its content is the same.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTonerStatus)
            ' Valid positions are 0 to Count; inserting at Count appends the item.
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTonerStatus)
            ' CollectionBase raises ArgumentException when the item is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTonerStatus) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTonerStatusList
            ' インスタンスを生成
            Dim aCloneObject As New CTonerStatusList

            ' 各要素をコピーする
            Dim i As Integer
            ' Each element is copied with its own Copy, so the clone shares no CTonerStatus
            ' objects with this list. For an empty list the loop runs 0 To -1, that is zero times,
            ' and an empty clone is returned.
            For i = 0 To Me.Count - 1
                aCloneObject.Add(Me.Item(i).Copy)
            Next

            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTonerStatusList) As Boolean

            ' インスタンスの内容を比較して返す
            If objInfo Is Nothing Then
                ' A Nothing argument gives False rather than an exception.
                Return False
            End If

            With objInfo
                ' Differing counts end the check before any element is read, which lets the loop
                ' index both lists with the same i.
                If .Count <> Me.Count Then
                    Return False
                End If
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    ' Comparison is positional: the same items in a different order compare
                    ' unequal. Element i of the argument is compared against element i of this
                    ' list.
                    If Not .Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next

            End With
            ' Also reached for two empty lists, which compare equal.
            Return True

        End Function

    End Class

#Region "CTrayStatusPaperSize"

    ''' <summary>
    ''' Describes a tray's paper size as a size code, a nested CCommonDimension and a feed
    ''' direction. This instance owns its dimension object, and Copy gives the clone a new one.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.PartStatus")> _
    Public Class CTrayStatusPaperSize
        Inherits Object

#Region "Declaration"

        '***************************************************
        ' Property宣言
        '***************************************************

        '1)Declaration
        Dim mySizeCode As String
        ''' <summary>
        ''' Created by the constructor. Copy and Equals call methods on it without a check, so it
        ''' must not be set to Nothing.
        ''' </summary>
        Dim myDimension As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CCommonDimension
        Dim myFeedDirection As String

#End Region

#Region "Property"

        '***************************************************
        ' Property実装
        '***************************************************

        '1)SizeCode().
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        Public Property Dimension() As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CCommonDimension
            Get
                Return myDimension
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CCommonDimension)
                myDimension = Value
            End Set
        End Property

        '3)FeedDirection.
        Public Property FeedDirection() As String
            Get
                Return myFeedDirection
            End Get
            Set(ByVal Value As String)
                myFeedDirection = Value
            End Set
        End Property

#End Region

#Region "Constructor/Destructor"

        '***************************************************
        ' Subroutine/Function定義
        '***************************************************

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            mySizeCode = ""
            ' Creating the dimension here, instead of leaving it Nothing, is what lets Copy and
            ' Equals call into it on a new instance.
            myDimension = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CCommonDimension
            myFeedDirection = ""
        End Sub

#End Region

#Region "Other functions"

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrayStatusPaperSize
            ' インスタンスを生成
            Dim aCloneObject As New CTrayStatusPaperSize

            ' このインスタンス値をコピー
            With aCloneObject
                .SizeCode = Me.SizeCode
                ' Uses the dimension's own Copy, so the clone gets a separate dimension object.
                ' Assigning the reference would let later edits to one instance show up in the
                ' other.
                .Dimension = Me.Dimension.Copy()
                .FeedDirection = Me.FeedDirection
            End With
            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean

            ' objInfo must not be Nothing, and SizeCode, Dimension and FeedDirection of this
            ' instance must be set.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.SizeCode.Equals(.SizeCode) Then
                    Return False
                End If
                ' The dimension comparison is delegated to the dimension's own Equals.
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

#End Region

End Namespace

Namespace AdminInfo.Status

#Region "Status"

#Region "Power Status"
    ''' <summary>
    ''' Device.AdminInfo.PowerStatusの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Status")> _
    Public Class CPowerStatus
        Inherits Object

        ' スリープ状態
        Dim mySleep As String
        ''' <summary>
        ''' スリープ状態を設定または取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Sleep() As String
            Get
                Return mySleep
            End Get
            Set(ByVal Value As String)
                mySleep = Value
            End Set
        End Property


        ' 低電力状態
        Dim myLowPower As String
        ''' <summary>
        ''' 低電力状態を設定または取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LowPower() As String
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As String)
                myLowPower = Value
            End Set
        End Property


        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings here keep Copy and Equals working before Sleep or LowPower is
            ' assigned.
            Me.mySleep = ""
            Me.myLowPower = ""
        End Sub

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPowerStatus
            ' インスタンスを生成
            Dim aCloneObject As New CPowerStatus

            ' このインスタンス値をコピー
            With aCloneObject
                .Sleep = Me.Sleep
                .LowPower = Me.LowPower
            End With

            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPowerStatus) As Boolean

            ' objInfo must not be Nothing. Sleep and LowPower are compared as ordinal,
            ' case-sensitive strings.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.Sleep.Equals(.Sleep) Then
                    Return False
                End If
                If Not Me.LowPower.Equals(.LowPower) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

#End Region

#Region "PrnterStatus"

    ''' <summary>
    ''' Device.AdminInfo.PrnterStatusの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Status")> _
    Public Class CPrinterStatus
        Inherits Object

        ''' <summary>
        ''' State, Detail, ErrorCode and Description are kept as raw text. Only State is
        ''' interpreted, by StatusByEnum.
        ''' </summary>
        Dim myState As String
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property


        Dim myDetail As String
        Public Property Detail() As String
            Get
                Return myDetail
            End Get
            Set(ByVal Value As String)
                myDetail = Value
            End Set
        End Property


        Dim myErrorCode As String
        Public Property ErrorCode() As String
            Get
                Return myErrorCode
            End Get
            Set(ByVal Value As String)
                myErrorCode = Value
            End Set
        End Property

        Dim myDescription As String
        Public Property Description() As String
            Get
                Return myDescription
            End Get
            Set(ByVal Value As String)
                myDescription = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myState = ""
            Me.myDetail = ""
            Me.myErrorCode = ""
            Me.myDescription = ""
        End Sub

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrinterStatus
            ' インスタンスを生成
            Dim aCloneObject As New CPrinterStatus

            ' このインスタンス値をコピー
            With aCloneObject
                .State = Me.State
                .Detail = Me.Detail
                .ErrorCode = Me.ErrorCode
                .Description = Me.Description
            End With

            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrinterStatus) As Boolean

            ' objInfo must not be Nothing, and none of this instance's four strings may be
            ' Nothing.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.State.Equals(.State) Then
                    Return False
                End If
                If Not Me.Detail.Equals(.Detail) Then
                    Return False
                End If
                If Not Me.ErrorCode.Equals(.ErrorCode) Then
                    Return False
                End If
                If Not Me.Description.Equals(.Description) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' The members take the implicit values 0 to 7 in declaration order, Attention = 0 through
        ''' Unknown = 7. StatusByEnum is the only shown code that produces them.
        ''' </summary>
        Public Enum EDevicePrinterStatus
            Attention
            Caution
            Error1
            Error2
            Fatal
            NotReady
            Ready
            Unknown
        End Enum

        ''' <summary>
        ''' プリンタのステータスを数値で取得します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property StatusByEnum() As EDevicePrinterStatus
            Get
                ' Local result, kept apart from the myState field it is derived from.
                Dim myStatus As EDevicePrinterStatus

                ' Nothing and the empty string both map to Unknown, so a new instance reads as
                ' Unknown until State is assigned.
                If myState Is Nothing OrElse myState.Equals("") Then
                    ' ステータスが設定されていない　はUnknown
                    myStatus = EDevicePrinterStatus.Unknown
                Else
                    ' Each Case compares the whole string. Text with extra spaces, such as "Ready
                    ' ", falls through to Case Else and gives Unknown.
                    Select Case myState
                        Case "Attention"
                            myStatus = EDevicePrinterStatus.Attention
                        Case "Caution"
                            myStatus = EDevicePrinterStatus.Caution
                        Case "Error1"
                            myStatus = EDevicePrinterStatus.Error1
                        Case "Error2"
                            myStatus = EDevicePrinterStatus.Error2
                        Case "Fatal"
                            myStatus = EDevicePrinterStatus.Fatal
                        Case "NotReady"
                            myStatus = EDevicePrinterStatus.NotReady
                        Case "Ready"
                            myStatus = EDevicePrinterStatus.Ready
                        Case Else
                            ' 不明値　はUnknown
                            myStatus = EDevicePrinterStatus.Unknown
                    End Select
                End If

                Return myStatus
            End Get
        End Property

        ''' <summary>
        ''' For Ready, State is returned alone, as stored. Every other result, Unknown included,
        ''' appends Detail in parentheses: State "Error1" with Detail "Jam" gives "Error1(Jam)", and
        ''' a new instance gives "()". VB concatenation treats a Nothing State or Detail as an empty
        ''' string.
        ''' </summary>
        Public Function GetStatusDisplayString() As String
            If Me.StatusByEnum = EDevicePrinterStatus.Ready Then
                Return Me.State
            Else
                Return Me.State & "(" & Me.Detail & ")"
            End If
        End Function
    End Class

#End Region

#Region "ScannerStatus"

    ''' <summary>
    ''' Device.AdminInfo.ScannerStatusの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Status")> _
    Public Class CScannerStatus
        Inherits Object

        ' ステータス
        Dim myState As String

        ''' <summary>
        ''' State is the only value that StatusByEnum and GetStatusDisplayString interpret. The
        ''' other three are carried as text.
        ''' </summary>
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property

        ' Detail
        Dim myDetail As String
        Public Property Detail() As String
            Get
                Return myDetail
            End Get
            Set(ByVal Value As String)
                myDetail = Value
            End Set
        End Property


        ' ErrorCode
        Dim myErrorCode As String
        Public Property ErrorCode() As String
            Get
                Return myErrorCode
            End Get
            Set(ByVal Value As String)
                myErrorCode = Value
            End Set
        End Property

        ' Description
        Dim myDescription As String

        Public Property Description() As String
            Get
                Return myDescription
            End Get
            Set(ByVal Value As String)
                myDescription = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myState = ""
            Me.myDetail = ""
            Me.myErrorCode = ""
            Me.myDescription = ""
        End Sub

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScannerStatus
            ' インスタンスを生成
            Dim aCloneObject As New CScannerStatus

            ' このインスタンス値をコピー
            With aCloneObject
                .State = Me.State
                .Detail = Me.Detail
                .ErrorCode = Me.ErrorCode
                .Description = Me.Description
            End With

            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CScannerStatus) As Boolean

            ' objInfo must not be Nothing, and none of this instance's four strings may be
            ' Nothing. The comparison is ordinal and case-sensitive.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.State.Equals(.State) Then
                    Return False
                End If
                If Not Me.Detail.Equals(.Detail) Then
                    Return False
                End If
                If Not Me.ErrorCode.Equals(.ErrorCode) Then
                    Return False
                End If
                If Not Me.Description.Equals(.Description) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Same members and implicit values 0 to 7 as the printer enum, but a separate type, so the
        ''' two cannot be compared without a conversion.
        ''' </summary>
        Public Enum EDeviceScannerStatus
            Attention
            Caution
            Error1
            Error2
            Fatal
            NotReady
            Ready
            Unknown
        End Enum

        ''' <summary>
        ''' スキャナのステータスを数値で取得します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property StatusByEnum() As EDeviceScannerStatus
            Get
                Dim myStatus As EDeviceScannerStatus

                ' Nothing or an empty State maps to Unknown, and so does any text that does not
                ' exactly match one of the seven cases.
                If myState Is Nothing OrElse myState.Equals("") Then
                    ' ステータスが設定されていない　はUnknown
                    myStatus = EDeviceScannerStatus.Unknown
                Else
                    Select Case myState
                        Case "Attention"
                            myStatus = EDeviceScannerStatus.Attention
                        Case "Caution"
                            myStatus = EDeviceScannerStatus.Caution
                        Case "Error1"
                            myStatus = EDeviceScannerStatus.Error1
                        Case "Error2"
                            myStatus = EDeviceScannerStatus.Error2
                        Case "Fatal"
                            myStatus = EDeviceScannerStatus.Fatal
                        Case "NotReady"
                            myStatus = EDeviceScannerStatus.NotReady
                        Case "Ready"
                            myStatus = EDeviceScannerStatus.Ready
                        Case Else
                            ' 不明値　はUnknown
                            myStatus = EDeviceScannerStatus.Unknown
                    End Select
                End If

                Return myStatus
            End Get
        End Property

        ''' <summary>
        ''' Same rule as the printer version: "Ready" alone, otherwise State followed by Detail in
        ''' parentheses, for example "NotReady(Cover)".
        ''' </summary>
        Public Function GetStatusDisplayString() As String
            If Me.StatusByEnum = EDeviceScannerStatus.Ready Then
                Return Me.State
            Else
                Return Me.State & "(" & Me.Detail & ")"
            End If
        End Function
    End Class

#End Region

#Region "SystemStatus"

    ''' <summary>
    ''' Device.AdminInfo.SystemStatusの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Status")> _
    Public Class CSystemStatus
        Inherits Object

        ''' <summary>
        ''' All five values are kept as raw strings and nothing validates them, so any text passes
        ''' unchanged through Copy and Equals.
        ''' </summary>
        Dim myServiceMode As String
        Public Property ServiceMode() As String
            Get
                Return myServiceMode
            End Get
            Set(ByVal Value As String)
                myServiceMode = Value
            End Set
        End Property


        Dim myAdminMode As String
        Public Property AdminMode() As String
            Get
                Return myAdminMode
            End Get
            Set(ByVal Value As String)
                myAdminMode = Value
            End Set
        End Property


        Dim myDeviceLock As String
        Public Property DeviceLock() As String
            Get
                Return myDeviceLock
            End Get
            Set(ByVal Value As String)
                myDeviceLock = Value
            End Set
        End Property


        Dim myTwainLock As String
        Public Property TwainLock() As String
            Get
                Return myTwainLock
            End Get
            Set(ByVal Value As String)
                myTwainLock = Value
            End Set
        End Property

        Dim myProgramUpdate As String
        Public Property ProgramUpdate() As String
            Get
                Return myProgramUpdate
            End Get
            Set(ByVal Value As String)
                myProgramUpdate = Value
            End Set
        End Property


        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myServiceMode = ""
            Me.myAdminMode = ""
            Me.myDeviceLock = ""
            Me.myTwainLock = ""
            Me.myProgramUpdate = ""
        End Sub

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemStatus
            ' インスタンスを生成
            Dim aCloneObject As New CSystemStatus

            ' このインスタンス値をコピー
            With aCloneObject
                .ServiceMode = Me.ServiceMode
                .AdminMode = Me.AdminMode
                .DeviceLock = Me.DeviceLock
                .TwainLock = Me.TwainLock
                .ProgramUpdate = Me.ProgramUpdate
            End With

            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemStatus) As Boolean

            ' objInfo must not be Nothing. The five strings are compared ordinally, and the first
            ' difference returns False.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.ServiceMode.Equals(.ServiceMode) Then
                    Return False
                End If
                If Not Me.AdminMode.Equals(.AdminMode) Then
                    Return False
                End If
                If Not Me.DeviceLock.Equals(.DeviceLock) Then
                    Return False
                End If
                If Not Me.TwainLock.Equals(.TwainLock) Then
                    Return False
                End If
                If Not Me.ProgramUpdate.Equals(.ProgramUpdate) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

#End Region

#End Region

End Namespace
