' Holds one counter record for an authentication number and user type: four CTypeCounterCollection
' lists for total, copy, print and scan/fax counts, and one CSizeCounterCollection for area
' counts, serialized as type AuthCounter. Copy and Equals cover every field, passing each
' collection to its own Copy and Equals. TotalCounter, ColorCounter and BwCounter are excluded
' from XML and derive figures only from the total list, looking entries up by the keys "Bw",
' "Total", "FullColor", "MonoColor" and "BiColor" through GetCounterValue. SetDefault replaces
' every field, but leaves UserType empty, whereas a new instance starts with "User".
Namespace UserAuth.Parameter
    ''' <summary>
    '''  カウンターを管理するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(TypeName:="AuthCounter")> _
    Public Class CAuthCounter

        ''' <summary>認証No.を表す変数</summary>
        Private myAuthNo As String = ""
        ''' <summary>ユーザータイプを表す変数</summary>
        Private myUserType As String = "User"
        ''' <summary>Total値を管理するクラス</summary>
        Private myTotalCounterList As New CTypeCounterCollection
        ''' <summary>コピー値を管理するクラス</summary>
        Private myCopyCounterList As New CTypeCounterCollection
        ''' <summary>プリント値を管理するクラス</summary>
        Private myPrintCounterList As New CTypeCounterCollection
        ''' <summary>スキャン/ファックス値を管理するクラス</summary>
        Private myScanFaxCounterList As New CTypeCounterCollection
        ''' <summary>エリアカウンター値を管理するクラス</summary>
        Private myTotalSizeCounterList As New CSizeCounterCollection

        '''<comment>
        '''認証番号を設定または取得します
        '''認証番号です
        '''</comment>
        Public Property AuthNo() As String
            Get
                Return Me.myAuthNo
            End Get
            Set(ByVal value As String)
                Me.myAuthNo = value
            End Set
        End Property
        ''' <comment>
        ''' ユーザー種別を設定または取得します
        '''</comment>
        Public Property UserType() As String
            Get
                Return Me.myUserType
            End Get
            Set(ByVal value As String)
                Me.myUserType = value
            End Set
        End Property
        ''' <comment>
        ''' Total値を設定または取得します
        '''</comment>
        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return Me.myTotalCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                ' The getter returns the stored reference itself, not a copy, so use Copy when an
                ' independent record is needed.
                Me.myTotalCounterList = value
            End Set
        End Property
        ''' <comment>
        ''' コピー値を設定または取得します
        '''</comment>
        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return Me.myCopyCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                Me.myCopyCounterList = value
            End Set
        End Property
        ''' <comment>
        ''' プリント値を設定または取得します
        '''</comment>
        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return Me.myPrintCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                Me.myPrintCounterList = value
            End Set
        End Property
        ''' <comment>
        ''' スキャン/ファックス値を設定または取得します
        '''</comment>
        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return Me.myScanFaxCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                Me.myScanFaxCounterList = value
            End Set
        End Property
        ''' <comment>
        ''' エリアカウンター値を設定または取得します
        '''</comment>
        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return Me.myTotalSizeCounterList
            End Get
            Set(ByVal value As CSizeCounterCollection)
                Me.myTotalSizeCounterList = value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトのコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' クラスのコピーを作成　						
        ''' </summary>
        ''' <returns>複製したデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthCounter
            ' The two strings are assigned directly; each collection is taken from its own Copy
            ' result instead of having this record's reference assigned.
            Dim objRtn As New CAuthCounter

            With objRtn
                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                .TotalCounterList = Me.TotalCounterList.Copy
                .CopyCounterList = Me.CopyCounterList.Copy
                .PrintCounterList = Me.PrintCounterList.Copy
                .ScanFaxCounterList = Me.ScanFaxCounterList.Copy
                .TotalSizeCounterList = Me.TotalSizeCounterList.Copy
            End With

            Return objRtn
        End Function
        ''' <summary>
        ''' クラスの値が等しいかどうかを判定　						
        ''' </summary>
        ''' <param name="objInfo">比較する情報						</param>
        ''' <returns>True:等しい　False:等しくない						</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthCounter) _
                                    As Boolean
            With objInfo
                ' The two strings are compared ordinally first, then the five collections in
                ' declaration order through their own Equals; the first mismatch returns False.
                ' objInfo, both strings and all five collections on this object must not be
                ' Nothing.
                If Me.AuthNo.Equals(.AuthNo) = False Then
                    Return False
                End If
                If Me.UserType.Equals(.UserType) = False Then
                    Return False
                End If
                If Me.TotalCounterList.Equals(.TotalCounterList) = False Then
                    Return False
                End If
                If Me.CopyCounterList.Equals(.CopyCounterList) = False Then
                    Return False
                End If
                If Me.PrintCounterList.Equals(.PrintCounterList) = False Then
                    Return False
                End If
                If Me.ScanFaxCounterList.Equals(.ScanFaxCounterList) = False Then
                    Return False
                End If
                If Me.TotalSizeCounterList.Equals(.TotalSizeCounterList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' カウンター値を初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' AuthNo and UserType become empty strings and each collection is replaced by a new
            ' empty one; collection references handed out earlier by the getters are no longer
            ' part of this record.
            Me.myAuthNo = ""
            Me.myUserType = ""
            Me.myTotalCounterList = New CTypeCounterCollection
            Me.myCopyCounterList = New CTypeCounterCollection
            Me.myPrintCounterList = New CTypeCounterCollection
            Me.myScanFaxCounterList = New CTypeCounterCollection
            Me.myTotalSizeCounterList = New CSizeCounterCollection
        End Sub

        '''<summary>
        '''合計でのモノクロカウントを求める
        '''</summary>
        '''<param name="IsMonochrom">モノクロかフルカラーか設定</param>
        <System.Xml.Serialization.XmlIgnore()>
        Default Public ReadOnly Property TotalCounter(ByVal IsMonochrom As Boolean) As String
            Get
                ' The monochrome branch parses the "Bw" total as UInteger and falls back to 0 when
                ' parsing fails, so "abc", "-5", an empty value or anything above 4294967295 comes
                ' back as "0", while "1200" comes back as "1200".
                If IsMonochrom = True Then
                    Dim iTemp As UInteger = 0
                    Dim iRtn As UInteger = 0
                    If UInteger.TryParse(Me.myTotalCounterList.GetCounterValue("Bw"), iRtn) Then
                        iTemp = iRtn
                    End If
                    Return CStr(iTemp)
                End If
                ' The other branch returns the "Total" entry exactly as stored, without the
                ' parsing and fallback used above.
                Return Me.myTotalCounterList.GetCounterValue("Total")
            End Get
        End Property
        '''<summary>
        '''合計でのカラーカウントを求める
        '''</summary>
        '''<param name="sColorManage">カラー設定を表す変数</param>
        <System.Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property ColorCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' ColorManage is compared ordinally and case-sensitively with "Black";
                ' sColorManage and its ColorManage must not be Nothing.
                If sColorManage.ColorManage.Equals("Black") Then
                    ' In Black mode only the full-colour count is reported. The round trip through
                    ' CLng normalises the text, so "007" comes back as "7", and a non-numeric
                    ' value raises InvalidCastException.
                    Return CStr(CLng(Me.myTotalCounterList.GetCounterValue("FullColor")))
                End If
                ' Otherwise the mono-colour and bi-colour counts are added to full colour.
                ' Example: FullColor "10", MonoColor "2" and BiColor "3" give "15". Each of the
                ' three values must convert with CLng, or the property throws.
                Return CStr(CLng(Me.myTotalCounterList.GetCounterValue("FullColor")) + CLng(Me.myTotalCounterList.GetCounterValue("MonoColor")) + CLng(Me.myTotalCounterList.GetCounterValue("BiColor")))
            End Get
        End Property
        '''<summary>
        '''合計でのBWカウントを求める
        '''</summary>
        '''<param name="sColorManage">カラー設定を表す変数</param>
        <System.Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property BwCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' In Black mode the mono-colour and bi-colour counts are added to the
                ' black-and-white side instead, mirroring ColorCounter: Bw "100", MonoColor "2"
                ' and BiColor "3" give "105", while ColorCounter then reports FullColor alone.
                If sColorManage.ColorManage.Equals("Black") Then
                    Return CStr(CLng(Me.myTotalCounterList.GetCounterValue("Bw")) + CLng(Me.myTotalCounterList.GetCounterValue("MonoColor")) + CLng(Me.myTotalCounterList.GetCounterValue("BiColor")))
                End If
                ' Outside Black mode the "Bw" entry is returned without conversion, in whatever
                ' format the list holds it.
                Return Me.myTotalCounterList.GetCounterValue("Bw")
            End Get
        End Property
    End Class
End Namespace
