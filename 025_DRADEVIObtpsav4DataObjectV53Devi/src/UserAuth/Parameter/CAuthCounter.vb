Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>ユーザカウンタのデータ保持のためのクラス</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="AuthCounter")> _
    Public Class CAuthCounter

#Region "Account Counter"

        ''' <summary>番号</summary>
        Private myAuthNo As String = ""
        ''' <summary>
        ''' Held as text and empty until set.
        ''' </summary>
        Public Property AuthNo() As String
            Get
                Return myAuthNo
            End Get
            Set(ByVal value As String)
                myAuthNo = value
            End Set
        End Property

        ''' <summary>ユーザー種別</summary>
        Private myUserType As String = "User"
        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal value As String)
                myUserType = value
            End Set
        End Property

        ''' <summary>トータル - 全て</summary>
        Private myTotalCounterList As New CTypeCounterCollection
        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return myTotalCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myTotalCounterList = value
            End Set
        End Property

        ''' <summary>コピー</summary>
        Private myCopyCounterList As New CTypeCounterCollection
        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return myCopyCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myCopyCounterList = value
            End Set
        End Property

        ''' <summary>プリンタ機能</summary>
        Private myPrintCounterList As New CTypeCounterCollection
        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return myPrintCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myPrintCounterList = value
            End Set
        End Property

        ''' <summary>SCAN/FAX機能</summary>
        Private myScanFaxCounterList As New CTypeCounterCollection
        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return myScanFaxCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myScanFaxCounterList = value
            End Set
        End Property

        ''' <summary>用紙サイズ</summary>
        Private myTotalSizeCounterList As New CSizeCounterCollection
        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return myTotalSizeCounterList
            End Get
            Set(ByVal value As CSizeCounterCollection)
                myTotalSizeCounterList = value
            End Set
        End Property

#End Region

#Region "コンストラクタ･メソッド"

        Public Sub New()
        End Sub

        ''' <summary>
        ''' パラメータコピー処理
        ''' </summary>
        ''' <returns>コピーをしたオブジェクト</returns>
        ''' <remarks>データコピー用</remarks>
        Public Function Copy() As CAuthCounter
            ' Counter lists are deep-copied through their own Copy, so the copy shares no
            ' collection with the source.
            Dim info As New CAuthCounter
            With info
                .AuthNo = AuthNo
                .UserType = UserType
                .TotalCounterList = Me.TotalCounterList.Copy
                .CopyCounterList = Me.CopyCounterList.Copy
                .PrintCounterList = Me.PrintCounterList.Copy
                .ScanFaxCounterList = Me.ScanFaxCounterList.Copy
                .TotalSizeCounterList = Me.TotalSizeCounterList.Copy
            End With
            Return info
        End Function

        ''' <summary>
        ''' パラメータ比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthCounter) As Boolean
            ' objInfo and every counter list on both sides must not be Nothing. Lists are compared
            ' through their own Equals.
            With objInfo
                If Not AuthNo.Equals(.AuthNo) Then Return False
                If Not UserType.Equals(.UserType) Then Return False
                If Not Me.TotalCounterList.Equals(.TotalCounterList) Then Return False
                If Not Me.CopyCounterList.Equals(.CopyCounterList) Then Return False
                If Not Me.PrintCounterList.Equals(.PrintCounterList) Then Return False
                If Not Me.ScanFaxCounterList.Equals(.ScanFaxCounterList) Then Return False
                If Not Me.TotalSizeCounterList.Equals(.TotalSizeCounterList) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定を行う
        ''' </summary>
        ''' <remarks>デフォルト値検証用</remarks>
        Public Sub SetDefault()
            ' Clears UserType to "" rather than the "User" the field initializer sets. A reset
            ' object therefore does not equal a freshly constructed one.
            myAuthNo = ""
            myUserType = ""
            myTotalCounterList = New CTypeCounterCollection
            myCopyCounterList = New CTypeCounterCollection
            myPrintCounterList = New CTypeCounterCollection
            myScanFaxCounterList = New CTypeCounterCollection
            myTotalSizeCounterList = New CSizeCounterCollection
        End Sub


#End Region

#Region "Public Method"
        ''' <summary>
        ''' Returns value of requested counter type and line.
        ''' </summary>
        ''' <param name="IsMonochrom"></param>
        ''' <value></value>
        ''' <returns>string value representing number of pages</returns>
        ''' <remarks>
        ''' ACCOUNT COUNTER COMPONENTS ON
        ''' @desc This function returns value of requested
        '''       counter type and line from object
        '''       AuthCounter
        ''' @in Boolean:IsMonochrom - type of counter: True for Monochrom, False for Total
        ''' @out string: counter value
        ''' </remarks>
        <XmlIgnore()> _
        Default Public ReadOnly Property TotalCounter(ByVal IsMonochrom As Boolean) As String
            Get
                ' This is the default property: counter(True) gives the B/W count and
                ' counter(False) gives the total.
                If IsMonochrom Then
                    Dim rslt As ULong = 0
                    Dim BwValue As ULong = 0
                    ' A "Bw" value that does not parse as ULong, such as "" or "-1", yields "0"
                    ' instead of throwing.
                    If ULong.TryParse(myTotalCounterList.GetCounterValue("Bw"), BwValue) Then
                        rslt = BwValue
                    End If
                    Return CType(rslt, String)
                Else
                    ' Returned as stored, without the parsing applied to
                    ' B/W.
                    Return myTotalCounterList.GetCounterValue("Total")
                End If
            End Get
        End Property
#End Region

#Region "Display Counter"
#Region "定義 Color Counter"
        'COLOR MODE CONVERSION
        'Color Count is calculated
        'Under color requirement as Displayed and Printed counters
        'Color Printed and Displayed counter is the value of Full+Mono+Bi
        ''' <summary>
        ''' Returns value of requested color counter  
        ''' </summary>
        ''' <param name="sColorManage"></param>
        ''' <value></value>
        ''' <returns>string value representing number of pages</returns>
        ''' <remarks>
        ''' ACCOUNT COUNTER COMPONENTS ON
        ''' @desc This function returns value of requested
        '''       counter type and line from object
        '''       AuthCounter
        ''' 
        ''' @out String: counter value
        ''' </remarks>
        <XmlIgnore()> _
        Public ReadOnly Property ColorCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' sColorManage must not be Nothing. Only an exact "Black" setting applies. Under
                ' it, mono-colour and bi-colour pages count as B/W, so only full colour remains
                ' here.
                If sColorManage.ColorManage.Equals("Black") Then
                    ' Each counter text must convert to Long, otherwise CType throws. Empty text
                    ' is not treated as zero.
                    Return CType(CType(myTotalCounterList.GetCounterValue("FullColor"), Long), String)
                End If

                ' Example: FullColor 100, MonoColor 20 and BiColor 5 give "125". Under "Black" the
                ' result is "100".
                Return CType(CType(myTotalCounterList.GetCounterValue("FullColor"), Long) _
                            + CType(myTotalCounterList.GetCounterValue("MonoColor"), Long) _
                            + CType(myTotalCounterList.GetCounterValue("BiColor"), Long), String)
            End Get
        End Property
#End Region 'Color Counter

#Region "BW Counter"
        ''' <summary>
        ''' Returns value of requested black and white counter
        ''' </summary>
        ''' <param name="sColorManage"></param>
        ''' <value></value>
        ''' <returns>string value representing number of pages</returns>
        ''' <remarks>
        ''' ACCOUNT COUNTER COMPONENTS ON
        ''' @desc This function returns value of requested
        '''       counter type and line from object
        '''       AuthCounter
        ''' 
        ''' @out String: counter value
        ''' </remarks>
        <XmlIgnore()> _
        Public ReadOnly Property BwCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' Mirror of ColorCounter. Under "Black", Bw 300 plus the 20 mono-colour and 5
                ' bi-colour pages gives "325". Colour plus B/W therefore stays 425 in both modes.
                If sColorManage.ColorManage.Equals("Black") Then
                    Return CType(CType(myTotalCounterList.GetCounterValue("Bw"), Long) _
                                + CType(myTotalCounterList.GetCounterValue("MonoColor"), Long) _
                                + CType(myTotalCounterList.GetCounterValue("BiColor"), Long), String)
                End If

                ' Raw "Bw" text, not parsed. It can differ from TotalCounter(True), which turns
                ' unparsable values into "0".
                Return myTotalCounterList.GetCounterValue("Bw")
            End Get
        End Property
#End Region 'BW Counter

#End Region 'Display Counter
    End Class

End Namespace
