' Holds one user's usage counters: a number, a user type, four CTypeCounterCollection lists and
' one CSizeCounterCollection. The constructor and SetDefault both replace every collection with a
' new empty one. Copy clones the object field by field through each collection's own Copy, and
' Equals checks the same seven members in the same order. The read-only TotalCounter, ColorCounter
' and BwCounter are kept out of the XML and are worked out from the total list alone through
' GetCounterValue. ColorCounter and BwCounter move the MonoColor and BiColor counts between them
' depending on the ColorManage value of the CUserAndTrack they receive.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    '認証カウンタ
    <System.Xml.Serialization.XmlTypeAttribute(TypeName := "AuthCounter")> _
    Public Class CAuthCounter
        ''' <summary>
        ''' AuthNo and UserType are plain strings, and Equals compares them with case-sensitive
        ''' String.Equals.
        ''' </summary>
        Private myAuthNo As String
        Private myUserType As String
        ''' <summary>
        ''' Within this class, only the total list feeds TotalCounter, ColorCounter and BwCounter.
        ''' The copy, print and scan/fax lists are only stored, copied and compared.
        ''' </summary>
        Private myTotalCounterList As CTypeCounterCollection               'total counter
        Private myCopyCounterList As CTypeCounterCollection                'copy counter
        Private myPrintCounterList As CTypeCounterCollection               'print counter
        Private myScanFaxCounterList As CTypeCounterCollection
        Private myTotalSizeCounterList As CSizeCounterCollection

        Property AuthNo() As String
            Get
                Return myAuthNo
            End Get
            Set(ByVal value As String)
                myAuthNo = value
            End Set
        End Property

        Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal value As String)
                myUserType = value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ' 関数名 : TotalCounterList
        ' 機能   : TotalCounterリスト
        ' 引数   : (I) myTotalCounterList
        '        : (O) myTotalCounterList
        ' 戻り値 : 
        '--------------------------------------------------------------------------------
        Property TotalCounterList() As CTypeCounterCollection
            Get
                ' Returns the held collection itself, so changes a caller makes through it show up
                ' in this counter and in its Equals result.
                Return myTotalCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                ' Nothing is accepted here, but Copy, Equals and the computed counters then raise
                ' NullReferenceException on this instance.
                myTotalCounterList = value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ' 関数名 : CopyCounterList
        ' 機能   : Copyカウンターリスト
        ' 引数   : (I) myCopyCounterList
        '        : (O) myCopyCounterList
        ' 戻り値 : 
        '--------------------------------------------------------------------------------

        Property CopyCounterList() As CTypeCounterCollection
            Get
                Return myCopyCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myCopyCounterList = value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ' 関数名 : PrintCounterList
        ' 機能   : Printカウンターリスト
        ' 引数   : (I) myPrintCounterList
        '        : (O) myPrintCounterList
        ' 戻り値 : 
        '--------------------------------------------------------------------------------

        Property PrintCounterList() As CTypeCounterCollection
            Get
                Return myPrintCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myPrintCounterList = value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ' 関数名 : ScanFaxCounterList
        ' 機能   : Scan/Faxカウンターリスト
        ' 引数   : (I) myScanFaxCounterList
        '        : (O) myScanFaxCounterList
        ' 戻り値 : 
        '--------------------------------------------------------------------------------

        Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return myScanFaxCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myScanFaxCounterList = value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ' 関数名 : TotalSizeCounterList
        ' 機能   : TotalSizeCounterリスト
        ' 引数   : (I) myTotalSizeCounterList
        '        : (O) myTotalSizeCounterList
        ' 戻り値 : 
        '--------------------------------------------------------------------------------
        Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return myTotalSizeCounterList
            End Get
            Set(ByVal value As CSizeCounterCollection)
                myTotalSizeCounterList = value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ' 関数名 : CAuthCounter
        ' 機能   : コンストラクタ
        ' 引数   : (I) なし
        '          (O) なし
        ' 戻り値 : 戻り値なし
        '--------------------------------------------------------------------------------
        Sub New()
            'ディフォルト値設定
            myAuthNo = ""
            ' A new instance starts as type User with an empty number. SetDefault differs here by
            ' leaving UserType empty.
            myUserType = "User"
            myTotalCounterList = New CTypeCounterCollection                  'total counter
            myCopyCounterList = New CTypeCounterCollection
            myPrintCounterList = New CTypeCounterCollection
            myScanFaxCounterList = New CTypeCounterCollection
            myTotalSizeCounterList = New CSizeCounterCollection
        End Sub

        '--------------------------------------------------------------------------------
        ' 関数名 : Copy
        ' 機能   : オブジェクトのコピー
        ' 引数   : (I) Nothing - CAuthCounterオブジェクト
        '        : (O) Nothing - なし
        ' 戻り値 : Nothing - CAuthCounterオブジェクト
        '--------------------------------------------------------------------------------
        Function Copy() As CAuthCounter
            ' The constructor's empty collections are replaced at once by the copies assigned
            ' below.
            Dim objInfo As New CAuthCounter

            With objInfo
                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                ' Each collection goes through its own Copy instead of being assigned by
                ' reference, so the clone does not hold this instance's collection objects.
                .TotalCounterList = Me.TotalCounterList.Copy
                .CopyCounterList = Me.CopyCounterList.Copy
                .PrintCounterList = Me.PrintCounterList.Copy
                .ScanFaxCounterList = Me.ScanFaxCounterList.Copy
                .TotalSizeCounterList = Me.TotalSizeCounterList.Copy
            End With

            Copy = objInfo

        End Function

        '--------------------------------------------------------------------------------
        ' 関数名 : Equals
        ' 機能   : オブジェクトの比較
        ' 引数   : (I) CAuthCounterオブジェクト
        ' 戻り値 : (O) True-等しい
        '          (O) False-異なる
        '--------------------------------------------------------------------------------
        Function Equals(objInfo As CAuthCounter) As Boolean
            ' Members are compared in the same order that Copy assigns them, and the first
            ' difference returns False. Comparing the collections is left to each collection's
            ' Equals. A Nothing member on this instance raises NullReferenceException.
            With objInfo
                If Not Me.AuthNo.Equals(.AuthNo) Then Return False
                If Not Me.UserType.Equals(.UserType) Then Return False
                If Not Me.TotalCounterList.Equals(.TotalCounterList) Then Return False
                If Not Me.CopyCounterList.Equals(.CopyCounterList) Then Return False
                If Not Me.PrintCounterList.Equals(.PrintCounterList) Then Return False
                If Not Me.ScanFaxCounterList.Equals(.ScanFaxCounterList) Then Return False
                If Not Me.TotalSizeCounterList.Equals(.TotalSizeCounterList) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Resets the counter to the empty state with new collections. Any caller still holding a
        ''' reference to an old collection keeps the old counts, which this object no longer sees.
        ''' </summary>
        Public Sub SetDefault()
            myAuthNo = ""
            ' Unlike the constructor, this sets UserType to an empty string. After SetDefault,
            ' Equals against a newly constructed counter returns False, because an empty string
            ' and User differ.
            myUserType = ""
            myTotalCounterList = New CTypeCounterCollection             'total counter
            myCopyCounterList = New CTypeCounterCollection
            myPrintCounterList = New CTypeCounterCollection
            myScanFaxCounterList = New CTypeCounterCollection
            myTotalSizeCounterList = New CSizeCounterCollection
        End Sub

        ' Total Counter
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property TotalCounter() As String
            Get
                ' The value stored under the key Total, passed through unchanged from
                ' GetCounterValue.
                Return myTotalCounterList.GetCounterValue("Total")
            End Get
        End Property

        ' Kカウンター,Cカウンター,Mカウンター,Yカウンター
        ' Color Counter
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Default Public ReadOnly Property ColorCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' This is the default property, so counter(track) reads it. When ColorManage
                ' equals Black, only FullColor counts as color and the MonoColor and BiColor
                ' counts go to BwCounter; otherwise all three count as color. Example with
                ' FullColor 10, MonoColor 3, BiColor 2 and Bw 100: Black gives color 10 and B/W
                ' 105, and any other setting gives 15 and 100. Either way the two add up to 115.
                If sColorManage.ColorManage.Equals("Black") Then
                    ' CLng turns the text into a number, and the Long is turned back into a String
                    ' on return. A value that CLng cannot convert raises InvalidCastException.
                    Return CLng(myTotalCounterList.GetCounterValue("FullColor"))
                Else
                    ' Each term is wrapped in CLng so that the three counts are added as numbers
                    ' instead of being joined as strings.
                    Return CLng(myTotalCounterList.GetCounterValue("FullColor")) + CLng(myTotalCounterList.GetCounterValue("MonoColor")) + CLng(myTotalCounterList.GetCounterValue("BiColor"))
                End If

            End Get
        End Property

        ' Bカウンター
        ' Bk Counter
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property BwCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' Uses the same ColorManage test as ColorCounter, so the two properties split the
                ' counts the same way. A Nothing argument raises NullReferenceException.
                If sColorManage.ColorManage.Equals("Black") Then
                    Return CLng(myTotalCounterList.GetCounterValue("Bw")) + CLng(myTotalCounterList.GetCounterValue("MonoColor")) + CLng(myTotalCounterList.GetCounterValue("BiColor"))
                Else
                    ' This path returns the text from GetCounterValue unchanged, with no CLng
                    ' conversion.
                    Return myTotalCounterList.GetCounterValue("Bw")
                End If

            End Get
        End Property

    End Class

End Namespace
