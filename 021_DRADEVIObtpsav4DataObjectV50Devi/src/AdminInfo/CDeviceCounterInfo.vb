' Groups a device's counter data into one object: total, copy, print and scan/fax counter lists,
' detailed counters and an eco index. It is serialized in the DataObjectV50.Device.AdminInfo XML
' namespace. The constructor creates every part, so a new object never holds Nothing. Copy builds
' a new object and replaces each part with that part's own Copy. Equals asks each part, in a fixed
' order, to compare itself with the matching part of the argument and stops at the first mismatch.
' Both methods call into every part, so no part may be set to Nothing through the properties.
Namespace AdminInfo
    ''' <summary>枚数情報</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo

#Region "フィールド"
        ''' <summary>
        ''' This object owns each of these fields, and the properties hand out and accept the
        ''' references directly. A caller that changes a returned list therefore changes this
        ''' object.
        ''' </summary>
        Private myTotalCounterInfoList As Counter.CTotalCounterInfoList
        Private myCopyCounterInfoList As Counter.CCopyCounterInfoList
        Private myPrintCounterInfoList As Counter.CPrintCounterInfoList
        Private myScanFaxCounterInfoList As Counter.CScanFaxCounterInfoList
        Private myDetailCounterInfo As Counter.CDetailCounterInfo
        ''' <summary>
        ''' The eco index is a single object rather than a list, but it is copied and compared the
        ''' same way as the lists.
        ''' </summary>
        Private myEcoIndex As Counter.CEcoIndex
#End Region

#Region "プロパティ"
        ''' <summary>トータル枚数リスト</summary>
        ''' <remarks></remarks>
        Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
            Get
                Return myTotalCounterInfoList
            End Get
            Set(ByVal Value As Counter.CTotalCounterInfoList)
                myTotalCounterInfoList = Value
            End Set
        End Property

        ''' <summary>コピー枚数リスト</summary>
        ''' <remarks></remarks>
        Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal Value As Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = Value
            End Set
        End Property

        ''' <summary>プリント枚数リスト</summary>
        ''' <remarks></remarks>
        Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal Value As Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = Value
            End Set
        End Property

        ''' <summary>スキャン・ファクス枚数リスト</summary>
        ''' <remarks></remarks>
        Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal Value As Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = Value
            End Set
        End Property

        ''' <summary>詳細枚数情報</summary>
        ''' <remarks></remarks>
        Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal Value As Counter.CDetailCounterInfo)
                myDetailCounterInfo = Value
            End Set
        End Property

        ''' <summary>エコインデックス</summary>
        ''' <remarks></remarks>
        Public Property EcoIndex() As Counter.CEcoIndex
            Get
                Return myEcoIndex
            End Get
            Set(ByVal Value As Counter.CEcoIndex)
                myEcoIndex = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every part is created here so that Copy and Equals can call into them without
            ' Nothing checks.
            myTotalCounterInfoList = New Counter.CTotalCounterInfoList
            myCopyCounterInfoList = New Counter.CCopyCounterInfoList
            myPrintCounterInfoList = New Counter.CPrintCounterInfoList
            myScanFaxCounterInfoList = New Counter.CScanFaxCounterInfoList
            myDetailCounterInfo = New Counter.CDetailCounterInfo
            myEcoIndex = New Counter.CEcoIndex
        End Sub

#End Region

#Region "公開関数"

        ''' <summary>コピーを作成する</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceCounterInfo

            ' The new object's constructor already creates empty parts; the With block then
            ' replaces all six with copies of this object's parts.
            Dim objDeviceCounterInfo As New CDeviceCounterInfo

            With objDeviceCounterInfo
                ' Whether each copy shares nested data with the source depends on that part's own
                ' Copy.
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy()
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy()
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy()
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy()
                .DetailCounterInfo = Me.DetailCounterInfo.Copy()
                .EcoIndex = Me.EcoIndex.Copy()
            End With

            Return objDeviceCounterInfo
        End Function

        ''' <summary>値等価比較</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：等価　False：非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            ' The argument must not be Nothing. Each part's comparison is the part's own Equals,
            ' whose rules its type defines; the order only decides which check ends the comparison
            ' first.
            With objInfo
                If Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) = False Then
                    Return False
                End If
                If Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) = False Then
                    Return False
                End If
                If Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) = False Then
                    Return False
                End If
                If Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) = False Then
                    Return False
                End If
                If Me.DetailCounterInfo.Equals(.DetailCounterInfo) = False Then
                    Return False
                End If
                If Me.EcoIndex.Equals(.EcoIndex) = False Then
                    Return False
                End If

                Return True
            End With
        End Function

#End Region

    End Class
End Namespace
