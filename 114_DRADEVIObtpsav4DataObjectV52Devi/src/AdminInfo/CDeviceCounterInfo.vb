' Groups six counter objects (total, copy, print, scan/fax, detail and Eco index) into one object
' serialized under the XML namespace DataObjectV52.Device.AdminInfo. The constructor creates every
' member, and Copy and Equals call each member's own Copy or Equals without checking for Nothing,
' so they depend on all six still being set. Copy fills a new instance with the members' copies,
' and Equals compares the six in a fixed order and stops at the first mismatch.
Namespace AdminInfo
    ''' <summary>デバイスの状態Class</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.AdminInfo")> Public Class CDeviceCounterInfo
#Region "抽象化プロパティー"

        ''' <summary>トータルカウンター情報</summary>
        ''' <remarks>トータルカウンター情報</remarks>
        Private myTotalCounterInfoList As Counter.CTotalCounterInfoList

        ''' <summary>コピーカウンター情報</summary>
        ''' <remarks>コピーカウンター情報</remarks>
        Private myCopyCounterInfoList As Counter.CCopyCounterInfoList

        ''' <summary>プリントカウンター情報</summary>
        ''' <remarks>プリントカウンター情報</remarks>
        Private myPrintCounterInfoList As Counter.CPrintCounterInfoList

        ''' <summary>スキャンカウンター情報</summary>
        ''' <remarks>スキャンカウンター情報</remarks>
        Private myScanFaxCounterInfoList As Counter.CScanFaxCounterInfoList

        ''' <summary>詳細用紙カウンター情報</summary>
        ''' <remarks>詳細用紙カウンター情報</remarks>
        Private myDetailCounterInfo As Counter.CDetailCounterInfo

        ''' <summary>Ecoインデックス</summary>
        ''' <remarks>Ecoインデックス</remarks>
        Private myEcoIndex As Counter.CEcoIndex


#Region "プロパティー"

        ''' <summary>トータルカウンター情報</summary>
        ''' <returns>トータルカウンター情報</returns>
        ''' <remarks>トータルカウンター情報のプロパティー</remarks>
        Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
            Get
                ' Getters return the stored reference, so changes made through it change this
                ' object; use Copy to get a separate version.
                Return myTotalCounterInfoList
            End Get
            Set(ByVal value As Counter.CTotalCounterInfoList)
                ' Setters accept any value, including Nothing; a Nothing member makes Copy and
                ' Equals raise NullReferenceException.
                myTotalCounterInfoList = value
            End Set
        End Property

        ''' <summary>コピーカウンター情報</summary>
        ''' <returns>コピーカウンター情報</returns>
        ''' <remarks>コピーカウンター情報のプロパティー</remarks>
        Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal value As Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = value
            End Set
        End Property

        ''' <summary>プリントカウンター情報</summary>
        ''' <returns>プリントカウンター情報</returns>
        ''' <remarks>プリントカウンター情報のプロパティー</remarks>
        Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal value As Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = value
            End Set
        End Property

        ''' <summary>スキャンカウンター情報</summary>
        ''' <returns>スキャンカウンター情報</returns>
        ''' <remarks>スキャンカウンター情報のプロパティー</remarks>
        Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal value As Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = value
            End Set
        End Property

        ''' <summary>詳細用紙カウンター情報</summary>
        ''' <returns>詳細用紙カウンター情報</returns>
        ''' <remarks>詳細用紙カウンター情報のプロパティー</remarks>
        Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal value As Counter.CDetailCounterInfo)
                myDetailCounterInfo = value
            End Set
        End Property


        ''' <summary>Ecoインデックス</summary>
        ''' <returns>Ecoインデックス</returns>
        ''' <remarks>Ecoインデックス情報のプロパティー</remarks>
        Public Property EcoIndex() As Counter.CEcoIndex
            Get
                Return myEcoIndex
            End Get
            Set(ByVal value As Counter.CEcoIndex)
                myEcoIndex = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        ''' <remarks>
        ''' 初期インスタンスを作成する
        ''' </remarks>
        Public Sub New()

            ' Every member starts as a new object, so two new instances share no members, and Copy
            ' and Equals find each member set.
            myTotalCounterInfoList = New Counter.CTotalCounterInfoList
            myCopyCounterInfoList = New Counter.CCopyCounterInfoList
            myPrintCounterInfoList = New Counter.CPrintCounterInfoList
            myScanFaxCounterInfoList = New Counter.CScanFaxCounterInfoList
            myDetailCounterInfo = New Counter.CDetailCounterInfo
            myEcoIndex = New Counter.CEcoIndex

        End Sub

#End Region

#End Region

#Region " Function "

#Region "ユーティリティー"

        ''' <summary>デバイスの状態Classのコピー</summary>
        ''' <returns>デバイスの状態Classのコピー</returns>
        ''' <remarks>デバイス状態のクラスをコピーする</remarks>
        Public Function Copy() As CDeviceCounterInfo

            ' The members this new instance's constructor created are replaced at once by the
            ' values each member's Copy returns.
            Dim retVal As New CDeviceCounterInfo
            With retVal
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                ' DetailCounterInfo and EcoIndex are single objects rather than lists, but they
                ' are copied the same way through their own Copy.
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
                .EcoIndex = Me.EcoIndex.Copy
            End With

            Return retVal

        End Function

        ''' <summary>デバイスの状態Classの比較</summary>
        ''' <param name="objInfo">比較対象のデバイスの状態Class</param>
        ''' <returns>比較の結果（True：等しい、False：等しくない）</returns>
        ''' <remarks>
        ''' デバイスの状態Classの値を比較し、すべて等しい場合にのみ
        ''' 等しいと判断する。<BR/>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            ' objInfo must not be Nothing, and its members must be set. The result is True only
            ' when all six Equals calls return True; the order only decides which mismatch ends
            ' the method.
            Dim cmpTo As CDeviceCounterInfo = objInfo

            'トータルカウンター情報
            If Not TotalCounterInfoList.Equals(cmpTo.TotalCounterInfoList) Then
                Return False
            End If
            'コピーカウンター情報
            If Not CopyCounterInfoList.Equals(cmpTo.CopyCounterInfoList) Then
                Return False
            End If
            'プリントカウンター情報
            If Not PrintCounterInfoList.Equals(cmpTo.PrintCounterInfoList) Then
                Return False
            End If
            'スキャンカウンター情報
            If Not ScanFaxCounterInfoList.Equals(cmpTo.ScanFaxCounterInfoList) Then
                Return False
            End If
            '詳細用紙カウンター情報
            If Not DetailCounterInfo.Equals(cmpTo.DetailCounterInfo) Then
                Return False
            End If
            'Ecoインデックス
            If Not EcoIndex.Equals(cmpTo.EcoIndex) Then
                Return False
            End If

            ' Reached only after all six member comparisons succeed.
            Return True

        End Function


#End Region

#End Region

    End Class

End Namespace
