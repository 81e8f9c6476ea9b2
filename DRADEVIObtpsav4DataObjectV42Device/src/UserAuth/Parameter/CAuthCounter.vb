' Holds one authentication record's usage counters, keyed by the record's number and user type,
' and derives display totals from them. Counters sit in four per-function type-counter collections
' and one size-counter collection. The XML serializer stores the plain properties, while the
' computed counters are excluded from XML. TotalCounter, ColorCounter and BwCounter all read
' TotalCounterList by fixed keys ("Total", "Bw", "FullColor", "MonoColor", "BiColor"), so that
' list must hold numeric strings under those keys. Copy, Equals and SetDefault each walk the same
' seven fields.
Option Explicit On
Option Strict On


Namespace UserAuth.Parameter
'------------------------------------------------------------------------------
' <summary>
' データオブジェクトクラス
' </summary>
' <remarks>必要なCounterのTypeを抽出する</remarks>
'------------------------------------------------------------------------------
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="AuthCounter")> _
Public Class CAuthCounter

    ''' <summary>
    ''' Auth No
    ''' </summary>
    Private myAuthNo As String = ""
    Public Property AuthNo() As String
        Get
            Return Me.myAuthNo
        End Get

        Set(ByVal value As String)
            Me.myAuthNo = value
        End Set
    End Property

    ''' <summary>
    ''' User Type
    ''' </summary>
    Private myUserType As String = "User"
    ''' <summary>
    ''' A new instance starts as "User", but SetDefault sets this to an empty string, so the two
    ''' starting states differ.
    ''' </summary>
    Public Property UserType() As String
        Get
            Return Me.myUserType
        End Get

        Set(ByVal value As String)
            Me.myUserType = value
        End Set
    End Property

    ''' <summary>
    ''' Total Counter List
    ''' </summary>
    Private myTotalCounterList As New CTypeCounterCollection
    ''' <summary>
    ''' The only collection read by the computed counter properties below; the other lists are only
    ''' stored, copied and compared.
    ''' </summary>
    Public Property TotalCounterList() As CTypeCounterCollection
        Get
            Return Me.myTotalCounterList
        End Get

        Set(ByVal value As CTypeCounterCollection)
            Me.myTotalCounterList = value
        End Set
    End Property

    ''' <summary>
    ''' Copy Counter List
    ''' </summary>
    Private myCopyCounterList As New CTypeCounterCollection
    Public Property CopyCounterList() As CTypeCounterCollection
        Get
            Return Me.myCopyCounterList
        End Get

        Set(ByVal value As CTypeCounterCollection)
            Me.myCopyCounterList = value
        End Set
    End Property

    ''' <summary>
    ''' Print Counter List
    ''' </summary>
    Private myPrintCounterList As New CTypeCounterCollection
    Public Property PrintCounterList() As CTypeCounterCollection
        Get
            Return Me.myPrintCounterList
        End Get

        Set(ByVal value As CTypeCounterCollection)
            Me.myPrintCounterList = value
        End Set
    End Property

    ''' <summary>
    ''' Scan Counter List
    ''' </summary>
    Private myScanFaxCounterList As New CTypeCounterCollection
    Public Property ScanFaxCounterList() As CTypeCounterCollection
        Get
            Return Me.myScanFaxCounterList
        End Get

        Set(ByVal value As CTypeCounterCollection)
            Me.myScanFaxCounterList = value
        End Set
    End Property

    ''' <summary>
    ''' TotalSize Counter List
    ''' </summary>
    Private myTotalSizeCounterList As New CSizeCounterCollection
    ''' <summary>
    ''' Uses a different collection type from the other four lists, so SetDefault and Copy treat it
    ''' separately.
    ''' </summary>
    Public Property TotalSizeCounterList() As CSizeCounterCollection
        Get
            Return Me.myTotalSizeCounterList
        End Get

        Set(ByVal value As CSizeCounterCollection)
            Me.myTotalSizeCounterList = value
        End Set
    End Property

    ''' <summary>
    ''' 新規オブジェクト生成
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' オブジェクトのコピーメソッド
    ''' </summary>
    ''' <returns>コピーオブジェクト</returns>
    Public Function Copy() As CAuthCounter
        ' Strings are assigned directly, which is enough because .NET strings are immutable; each
        ' collection goes through its own Copy instead of handing over the same reference.
        Dim info As New CAuthCounter
        With info
            .AuthNo = Me.AuthNo
            .UserType = Me.UserType
            .TotalCounterList = Me.TotalCounterList.Copy
            .CopyCounterList = Me.CopyCounterList.Copy
            .PrintCounterList = Me.PrintCounterList.Copy
            .ScanFaxCounterList = Me.ScanFaxCounterList.Copy
            .TotalSizeCounterList = Me.TotalSizeCounterList.Copy
        End With

        Return info
    End Function

    ''' <summary>
    ''' オブジェクトの比較メソッド
    ''' </summary>
    ''' <param name="objInfo">比較オブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthCounter) As Boolean
        ' Fields are checked in a fixed order and the first mismatch returns False. String fields
        ' compare ordinally and case-sensitively. objInfo must not be Nothing, because the first
        ' member access on it would throw.
        With objInfo

            If Not (Me.AuthNo.Equals(.AuthNo)) Then
                Return False
            End If

            If Not (Me.UserType.Equals(.UserType)) Then
                Return False
            End If

            If Not (Me.TotalCounterList.Equals(.TotalCounterList)) Then
                Return False
            End If

            If Not (Me.CopyCounterList.Equals(.CopyCounterList)) Then
                Return False
            End If

            If Not (Me.PrintCounterList.Equals(.PrintCounterList)) Then
                Return False
            End If

            If Not (Me.ScanFaxCounterList.Equals(.ScanFaxCounterList)) Then
                Return False
            End If

            If Not (Me.TotalSizeCounterList.Equals(.TotalSizeCounterList)) Then
                Return False
            End If

        End With

        Return True
    End Function

    ''' <summary>
    ''' デフォルト値設定
    ''' </summary>
    ''' <remarks>但し設定値は機種依存</remarks>
    Public Sub SetDefault()
        ' Fresh empty collections replace the old ones rather than clearing them, so any caller
        ' still holding an old list keeps its contents.
        Me.myAuthNo = ""
        Me.myUserType = ""
        Me.myTotalCounterList = New CTypeCounterCollection
        Me.myCopyCounterList = New CTypeCounterCollection
        Me.myPrintCounterList = New CTypeCounterCollection
        Me.myScanFaxCounterList = New CTypeCounterCollection
        Me.myTotalSizeCounterList = New CSizeCounterCollection
    End Sub

    ''' <summary>
    ''' Total Counter
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property TotalCounter() As String
        Get
            ' Prefers the "Total" counter and falls back to "Bw" when Total is zero or does not
            ' parse as an unsigned 32-bit number. Negative or oversized text therefore also
            ' triggers the fallback.
            Dim totalCounterValue As UInt32 = 0
            Dim bmCounterValue As UInt32 = 0

            If UInt32.TryParse(Me.myTotalCounterList.GetCounterValue("Total"), totalCounterValue) Then
                If totalCounterValue <> 0 Then
                    'totalが取得できればtotalのカウンターを採用
                Else
                    'totalが0の場合BWを採用
                    If UInt32.TryParse(Me.myTotalCounterList.GetCounterValue("Bw"), bmCounterValue) Then
                        ' Example: Total "0" and Bw "120" give "120"; Total "35" gives "35"
                        ' without reading Bw.
                        totalCounterValue = bmCounterValue
                    End If
                End If
            Else
                'totalが取得できない場合BWを採用
                If UInt32.TryParse(Me.myTotalCounterList.GetCounterValue("Bw"), bmCounterValue) Then
                    totalCounterValue = bmCounterValue
                End If
            End If
            ' If neither value parses, the result is "0", because a failed TryParse leaves its out
            ' argument at zero.
            Return CStr(totalCounterValue)
        End Get
    End Property

    ''' <summary>
    ''' Color Or Black Counter
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property ColorCounter(ByVal sColorManage As DataObjectV42.Device.UserAuth.Parameter.CUserAndTrack) As String
        Get
            ' sColorManage must not be Nothing. Only the exact, case-sensitive text "Black"
            ' selects the first branch. Every counter read here must parse for CLng, or the
            ' conversion throws.
            Dim strResult As String = ""
            If sColorManage.ColorManage.Equals("Black") Then
                ' In "Black" mode, mono and two-colour pages are moved to the black-and-white
                ' count. Example: FullColor 10, MonoColor 3, BiColor 2 gives "10" here; the other
                ' mode gives "15".
                strResult = CStr(CLng(Me.myTotalCounterList.GetCounterValue("FullColor")))
            Else
                strResult = CStr( _
                CLng(Me.myTotalCounterList.GetCounterValue("FullColor")) _
                + CLng(Me.myTotalCounterList.GetCounterValue("MonoColor")) _
                + CLng(Me.myTotalCounterList.GetCounterValue("BiColor")))
            End If
            Return strResult
        End Get
    End Property
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public ReadOnly Property BwCounter(ByVal sColorManage As DataObjectV42.Device.UserAuth.Parameter.CUserAndTrack) As String
        Get
            ' Mirrors ColorCounter, so the two results always add up to the same sum. With Bw 50
            ' and the numbers above, "Black" mode gives 55 here plus 10 in colour, and the other
            ' mode gives 50 plus 15; both total 65.
            Dim strResult As String = ""
            If sColorManage.ColorManage.Equals("Black") Then
                strResult = CStr( _
                CLng(Me.myTotalCounterList.GetCounterValue("Bw")) _
                + CLng(Me.myTotalCounterList.GetCounterValue("MonoColor")) _
                + CLng(Me.myTotalCounterList.GetCounterValue("BiColor")))
            Else
                ' Returns the stored text unparsed, so a non-numeric value passes through
                ' unchanged, whereas the "Black" branch would throw on it.
                strResult = Me.myTotalCounterList.GetCounterValue("Bw")
            End If
            Return strResult
        End Get
    End Property
End Class
End Namespace
