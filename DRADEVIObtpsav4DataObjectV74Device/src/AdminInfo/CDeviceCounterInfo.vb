' Bundles a device's counter data into seven parts for XML serialization under the
' DataObjectV74.Device.AdminInfo namespace. The parts are total, paper sheet, copy, print and
' scan/fax counters, detail counters and an eco index. Each field is created by its initializer,
' so both a new instance and one built by XmlSerializer start with every part present. Copy and
' Equals visit the seven parts in one fixed order and delegate to each part's own Copy or Equals,
' so the object's value is exactly those seven parts. Adding a part means changing the field, the
' property, Copy and Equals together.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' デバイスカウンタ情報
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV74.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo

#Region "メンバ定義"

        ''' <summary>
        ''' 合計値設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myTotalCounterInfoList As New Counter.CTotalCounterInfoList

        ''' <summary>
        ''' 紙サイズ枚数情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myPaperSheetInfo As New CPaperSheetInfo
        ''' <summary>
        ''' コピーカウンター情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myCopyCounterInfoList As New Counter.CCopyCounterInfoList

        ''' <summary>
        ''' プリントカウンター情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrintCounterInfoList As New Counter.CPrintCounterInfoList

        ''' <summary>
        ''' スキャン／ファクスカウンター情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myScanFaxCounterInfoList As New Counter.CScanFaxCounterInfoList

        ''' <summary>
        ''' カウンタ詳細情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myDetailCounterInfo As New Counter.CDetailCounterInfo

        ''' <summary>
        ''' エコインデックス情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myEcoIndex As New Counter.CEcoIndex

#End Region

#Region " XMLシリアル化用プロパティ "
        ''' <summary>
        ''' 合計値設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
            Get
                ' Copy and Equals reach every part through these properties, so any logic added to
                ' a getter or setter also runs while copying and comparing.
                Return myTotalCounterInfoList
            End Get
            Set(ByVal value As Counter.CTotalCounterInfoList)
                ' Nothing is stored as given. Copy and Equals call members on each part without a
                ' check, so a part set to Nothing makes them throw.
                myTotalCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' 紙サイズ枚数情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperSheetInfo() As CPaperSheetInfo
            Get
                ' Both accessors are public so that XmlSerializer can read this part when writing
                ' XML and assign it when reading XML.
                Return myPaperSheetInfo
            End Get
            Set(ByVal value As CPaperSheetInfo)
                myPaperSheetInfo = value
            End Set
        End Property

        ''' <summary>
        ''' コピーカウンター情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
            Get
                Return myCopyCounterInfoList
            End Get
            Set(ByVal value As Counter.CCopyCounterInfoList)
                myCopyCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' プリントカウンター情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
            Get
                Return myPrintCounterInfoList
            End Get
            Set(ByVal value As Counter.CPrintCounterInfoList)
                myPrintCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' スキャン／ファクスカウンター情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
            Get
                Return myScanFaxCounterInfoList
            End Get
            Set(ByVal value As Counter.CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' カウンタ詳細情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
            Get
                Return myDetailCounterInfo
            End Get
            Set(ByVal value As Counter.CDetailCounterInfo)
                myDetailCounterInfo = value
            End Set
        End Property

        ''' <summary>
        ''' エコインデックス情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EcoIndex() As Counter.CEcoIndex
            Get
                Return myEcoIndex
            End Get
            Set(ByVal value As Counter.CEcoIndex)
                myEcoIndex = value
            End Set
        End Property
#End Region

#Region " Copy メソッド "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceCounterInfo
            ' The parts built by this new instance's field initializers are discarded, because
            ' each line below replaces one with a copy of Me's matching part.
            Dim objInfo As New CDeviceCounterInfo()
            ' How deep each part is copied is decided by that part's own Copy.
            objInfo.TotalCounterInfoList = Me.TotalCounterInfoList.Copy()
            objInfo.PaperSheetInfo = Me.PaperSheetInfo.Copy()
            objInfo.CopyCounterInfoList = Me.CopyCounterInfoList.Copy()
            objInfo.PrintCounterInfoList = Me.PrintCounterInfoList.Copy()
            objInfo.ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy()
            objInfo.DetailCounterInfo = Me.DetailCounterInfo.Copy()
            objInfo.EcoIndex = Me.EcoIndex.Copy()
            Return objInfo
        End Function

#End Region

#Region " Equals メソッド "
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>比較結果(True:同一 False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
            Dim objCompareInfo As CDeviceCounterInfo
            ' The CType to the same type changes nothing. objInfo must not be Nothing, or the
            ' first member access inside the With block throws a NullReferenceException.
            objCompareInfo = CType(objInfo, CDeviceCounterInfo)
            With objCompareInfo

                ' Checks run in the same order as Copy and return at the first mismatch. For
                ' example, a differing EcoIndex is only looked at after the other six parts have
                ' compared equal.
                If Not Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) Then
                    Return False
                End If
                If Not Me.PaperSheetInfo.Equals(.PaperSheetInfo) Then
                    Return False
                End If
                If Not Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) Then
                    Return False
                End If
                If Not Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) Then
                    Return False
                End If
                If Not Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) Then
                    Return False
                End If
                If Not Me.DetailCounterInfo.Equals(.DetailCounterInfo) Then
                    Return False
                End If
                If Not Me.EcoIndex.Equals(.EcoIndex) Then
                    Return False
                End If
            End With
            ' Only the all-equal path clears this local, because each early return leaves before
            ' this line.
            objCompareInfo = Nothing

            ' All seven parts compared equal.
            Return True
        End Function
#End Region
    End Class

End Namespace
