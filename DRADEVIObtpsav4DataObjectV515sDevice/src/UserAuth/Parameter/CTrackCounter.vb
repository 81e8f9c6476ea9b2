' Holds the counters of one user or group for XML serialization: its ID, a type text, four
' CTypeCounterCollection lists (total, copy, print and scan/fax) and a CSizeCounterCollection.
' Copy assigns each collection the result of its own Copy, and Equals checks every member in
' declaration order. The read-only TotalCounter, ColorCounter and BwCounter properties read only
' the total list, turning its per-type counter texts into monochrome and colour totals. They call
' into that list with no Nothing check, so it must be set, as the constructor and SetDefault do.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>ユーザー・グループ第3階層の「Counter」に定義される項目を実装したオブジェクト</summary>
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV515s.Device.UserAuth.Parameter")> _
    Public Class CTrackCounter

#Region "メンバー変数の宣言"

        Private myTrackID As String
        Private myTrackType As String
        ''' <summary>
        ''' Only this list feeds TotalCounter, ColorCounter and BwCounter. The copy, print, scan/fax
        ''' and size lists are only stored, copied and compared.
        ''' </summary>
        Private myTotalCounterList As CTypeCounterCollection
        Private myCopyCounterList As CTypeCounterCollection
        Private myPrintCounterList As CTypeCounterCollection
        Private myScanFaxCounterList As CTypeCounterCollection
        Private myTotalSizeCounterList As CSizeCounterCollection

#End Region

#Region "プロパティの宣言"

        ''' <summary>ユーザー・グループ識別子のID</summary>
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal Value As String)
                myTrackID = Value
            End Set
        End Property

        ''' <summary>ID'がパスワード、アカウントCSV等の外部ソースに存在するかを管理するフラグ</summary>
        Public Property TrackType() As String
            Get
                Return myTrackType
            End Get
            Set(ByVal Value As String)
                myTrackType = Value
            End Set
        End Property

        ''' <summary>総件数情報</summary>
        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return myTotalCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myTotalCounterList = value
            End Set
        End Property

        ''' <summary>コピー件数情報</summary>
        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return myCopyCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myCopyCounterList = value
            End Set
        End Property

        ''' <summary>印刷件数情報</summary>
        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return myPrintCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myPrintCounterList = value
            End Set
        End Property

        ''' <summary>Scan/Fax件数情報</summary>
        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return myScanFaxCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myScanFaxCounterList = value
            End Set
        End Property

        ''' <summary>部数情報</summary>
        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return myTotalSizeCounterList
            End Get
            Set(ByVal value As CSizeCounterCollection)
                myTotalSizeCounterList = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            myTrackID = ""                                                  'ユーザー・グループ識別子のID
            ' TrackType starts as "Private", while SetDefault clears it to empty text.
            myTrackType = "Private"                                         'ID'がパスワード、アカウントCSV等の外部ソースに存在するかを管理するフラグ
            myTotalCounterList = New CTypeCounterCollection                 '総件数情報
            myCopyCounterList = New CTypeCounterCollection                  'コピー件数情報
            myPrintCounterList = New CTypeCounterCollection                 '印刷件数情報
            myScanFaxCounterList = New CTypeCounterCollection               'Scan/Fax件数情報
            myTotalSizeCounterList = New CSizeCounterCollection             '部数情報
        End Sub
#End Region

#Region "メソッドの定義"

        ''' <summary>データのコピーを作成します</summary>
        ''' <returns>生成されたオブジェクト</returns>
        Public Function Copy() As CTrackCounter
            Dim objInfo As CTrackCounter
            objInfo = New CTrackCounter
            With objInfo
                .TrackID = Me.TrackID
                .TrackType = Me.TrackType
                ' Each collection is given the result of its own Copy, not this object's reference
                ' to it.
                .TotalCounterList = Me.TotalCounterList.Copy
                .CopyCounterList = Me.CopyCounterList.Copy
                .PrintCounterList = Me.PrintCounterList.Copy
                .ScanFaxCounterList = Me.ScanFaxCounterList.Copy
                .TotalSizeCounterList = Me.TotalSizeCounterList.Copy
            End With
            ' Assigning to the function name sets the return value, the same as Return objInfo.
            Copy = objInfo
        End Function

        ''' <summary>データを比較します</summary>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CTrackCounter) As Boolean
            ' objInfo must not be Nothing, and this object's TrackID and TrackType must not be
            ' Nothing, since both are dereferenced. The first mismatch returns False, and the
            ' strings compare ordinally and case-sensitively.
            With objInfo
                If Not Me.TrackID.Equals(.TrackID) Then Return False
                If Not Me.TrackType.Equals(.TrackType) Then Return False
                If Not Me.TotalCounterList.Equals(.TotalCounterList) Then Return False
                If Not Me.CopyCounterList.Equals(.CopyCounterList) Then Return False
                If Not Me.PrintCounterList.Equals(.PrintCounterList) Then Return False
                If Not Me.ScanFaxCounterList.Equals(.ScanFaxCounterList) Then Return False
                If Not Me.TotalSizeCounterList.Equals(.TotalSizeCounterList) Then Return False
            End With
            Return True
        End Function

        ''' <summary>設定値を初期値に戻します</summary>
        Public Sub SetDefault()
            ' Unlike the constructor, this sets TrackType to empty text, not "Private", so a reset
            ' object and a new one differ under Equals. New collections replace the old ones, so
            ' lists that callers still hold are no longer part of this object.
            myTrackID = ""                              'ユーザー・グループ識別子のID
            myTrackType = ""                            'ID'がパスワード、アカウントCSV等の外部ソースに存在するかを管理するフラグ
            myTotalCounterList = New CTypeCounterCollection                 '総件数情報
            myCopyCounterList = New CTypeCounterCollection                  'コピー件数情報
            myPrintCounterList = New CTypeCounterCollection                 '印刷件数情報
            myScanFaxCounterList = New CTypeCounterCollection               'Scan/Fax件数情報
            myTotalSizeCounterList = New CSizeCounterCollection             '部数情報
        End Sub

        ''' <summary>総件数を取得する。モノクロ機の場合は白黒の件数</summary>
        ''' <param name="IsMonochrom">モノクロ機の場合はTrue</param>
        <Xml.Serialization.XmlIgnore()> _
        Default Public ReadOnly Property TotalCounter(ByVal IsMonochrom As Boolean) As String
            Get
                Dim strBuff As String
                Dim ui32Total As UInt32 = 0
                Dim ui32Value As UInt32

                ' Monochrome case: the Bw counter text is parsed as UInt32 and turned back into
                ' text. Text that does not parse, such as "" or "-3", leaves the total at 0 and
                ' gives "0", while "120" gives "120".
                If IsMonochrom Then
                    ' モノクロ機の場合はＢwだけ
                    strBuff = myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_Bw)
                    ui32Value = 0
                    If UInt32.TryParse(strBuff, ui32Value) Then ui32Total = ui32Value
                    Return CStr(ui32Total)
                Else
                    ' Other devices get the Total counter text exactly as stored, with no parsing
                    ' and no "0" substitution.
                    strBuff = myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_Total)
                    Return strBuff
                End If

            End Get
        End Property

        ''' <summary>カラーの総件数を取得する</summary>
        Public ReadOnly Property ColorCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' sColorManage must not be Nothing. When its ColorManage equals ColorManage_Black,
                ' only FullColor counts as colour; otherwise MonoColor and BiColor are added.
                ' Example with FullColor 10, MonoColor 2 and BiColor 3: black mode gives "10", and
                ' other modes give "15".
                If sColorManage.ColorManage.Equals(CUserAndTrack.ColorManage_Black) = True Then
                    'A4黒くん
                    Return CStr(CInt(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_FullColor)))
                Else
                    ' Each counter text goes through CInt, so text that CInt cannot convert raises
                    ' InvalidCastException.
                    Return CStr(CInt(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_FullColor)) + _
                        CInt(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_MonoColor)) + _
                        CInt(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_BiColor)))
                End If
            End Get
        End Property

        ''' <summary>モノクロの総件数を取得する</summary>
        Public ReadOnly Property BwCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' Mirrors ColorCounter: in black mode, MonoColor and BiColor move into the
                ' monochrome figure. With Bw 50, MonoColor 2 and BiColor 3, black mode gives "55"
                ' and other modes give the raw Bw text "50". Either way, ColorCounter and
                ' BwCounter together count MonoColor and BiColor once.
                If sColorManage.ColorManage.Equals(CUserAndTrack.ColorManage_Black) = True Then
                    'A4黒くん
                    Return CStr(CInt(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_Bw)) + _
                        CInt(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_MonoColor)) + _
                        CInt(myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_BiColor)))
                Else
                    ' Returned as stored text without CInt, unlike the black-mode branch, so no
                    ' numeric conversion happens here.
                    Return myTotalCounterList.GetCounterValue(CTypeCounter.TOTAL_COUNTER_TYPE_Bw)
                End If
            End Get
        End Property

#End Region

    End Class

End Namespace
