' Gathers a device's counter data into seven sections: total, paper sheet, copy, print, scan/fax,
' detail and eco index. Each section is its own object behind a plain property. The constructor
' creates every section, so a fresh instance has none set to Nothing. Copy replaces each section
' of a newly built instance with that section's own Copy. Equals checks the sections in a fixed
' order and stops at the first that differs. The XmlType attribute places the type in the
' DataObjectV61.Device.AdminInfo XML namespace.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.Counter

Namespace AdminInfo

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV61.Device.AdminInfo")> _
    Public Class CDeviceCounterInfo
#Region "Delclaration"

#End Region

#Region "Member"
        ''' <summary>
        ''' Every section is created in New. Copy and Equals call into each one without checking for
        ''' Nothing, so a section set to Nothing through its property makes them throw
        ''' NullReferenceException.
        ''' </summary>
        Private myTotalCounterInfoList As CTotalCounterInfoList
        Private myCopyCounterInfoList As CCopyCounterInfoList
        Private myPrintCounterInfoList As CPrintCounterInfoList
        Private myScanFaxCounterInfoList As CScanFaxCounterInfoList
        Private myDetailCounterInfo As CDetailCounterInfo
        Private myEcoIndex As CEcoIndex
        '2012/06/05 追加 Start
        Private myPaperSheetInfo As CPaperSheetInfo
        '2012/06/05 追加 End

#End Region

        ''' <summary>Totalカウンタ情報　（20121031 改造 リスト化）</summary>
        Public Property TotalCounterInfoList() As CTotalCounterInfoList
            Set(ByVal value As CTotalCounterInfoList)
                myTotalCounterInfoList = value
            End Set
            Get
                Return myTotalCounterInfoList
            End Get
        End Property
        '2012/06/05 追加 Start
        Public Property PaperSheetInfo() As CPaperSheetInfo
            Set(ByVal value As CPaperSheetInfo)
                myPaperSheetInfo = value
            End Set
            Get
                Return myPaperSheetInfo
            End Get
        End Property
        '2012/06/05 追加 End

        ' Coutnerメニュー
        ''' <summary>Copyカウンタ情報</summary>
        Public Property CopyCounterInfoList() As CCopyCounterInfoList
            Set(ByVal value As CCopyCounterInfoList)
                myCopyCounterInfoList = value
            End Set
            Get
                Return myCopyCounterInfoList
            End Get
        End Property

        ''' <summary>Printカウンタ情報</summary>
        Public Property PrintCounterInfoList() As CPrintCounterInfoList
            Set(ByVal value As CPrintCounterInfoList)
                myPrintCounterInfoList = value
            End Set
            Get
                Return myPrintCounterInfoList
            End Get
        End Property

        ''' <summary>ScanFaxカウンタ情報</summary>
        Public Property ScanFaxCounterInfoList() As CScanFaxCounterInfoList
            Set(ByVal value As CScanFaxCounterInfoList)
                myScanFaxCounterInfoList = value
            End Set
            Get
                Return myScanFaxCounterInfoList
            End Get
        End Property

        ''' <summary>DetailCounterカウンタ情報</summary>
        Public Property DetailCounterInfo() As CDetailCounterInfo
            Set(ByVal value As CDetailCounterInfo)
                myDetailCounterInfo = value
            End Set
            Get
                Return myDetailCounterInfo
            End Get
        End Property

        ''' <summary>エコモード情報</summary>
        Public Property EcoIndex() As CEcoIndex
            Set(ByVal value As CEcoIndex)
                myEcoIndex = value
            End Set
            Get
                Return myEcoIndex
            End Get
        End Property


        Public Sub New()
            ' クラス生成
            myTotalCounterInfoList = New CTotalCounterInfoList
            ' Created together with the other sections so that PaperSheetInfo is never Nothing on
            ' a fresh instance, which Copy and Equals depend on.
            myPaperSheetInfo = New CPaperSheetInfo
            myCopyCounterInfoList = New CCopyCounterInfoList
            myPrintCounterInfoList = New CPrintCounterInfoList
            myScanFaxCounterInfoList = New CScanFaxCounterInfoList
            myDetailCounterInfo = New CDetailCounterInfo
            myEcoIndex = New CEcoIndex
        End Sub

        Public Function Copy() As CDeviceCounterInfo
            ' New already allocates all seven sections. The assignments below discard those and
            ' put in the results of each section's Copy.
            Dim cpy As CDeviceCounterInfo = New CDeviceCounterInfo

            With cpy
                .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
                .PaperSheetInfo = Me.PaperSheetInfo.Copy
                .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
                .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
                .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
                .DetailCounterInfo = Me.DetailCounterInfo.Copy
                .EcoIndex = Me.EcoIndex.Copy

            End With
            Return cpy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, since each check reads one of its properties directly. The
        ''' order is Total, PaperSheet, Copy, Print, ScanFax, Detail, then EcoIndex, and the first
        ''' section whose own Equals returns False ends the comparison.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean

            ' 各プロパティをチェック

            'Totalカウンタ情報
            If Me.TotalCounterInfoList.Equals(objInfo.TotalCounterInfoList) = False Then
                Return False
            End If
            '2012/06/05 追加 Start
            'PaperSheet
            If Me.PaperSheetInfo.Equals(objInfo.PaperSheetInfo) = False Then
                Return False
            End If
            '2012/06/05 追加 End

            'Copyカウンタ情報
            If Me.CopyCounterInfoList.Equals(objInfo.CopyCounterInfoList) = False Then
                Return False
            End If


            'Printカウンタ情報
            If Me.PrintCounterInfoList.Equals(objInfo.PrintCounterInfoList) = False Then
                Return False
            End If

            'ScanFaxカウンタ情報
            If Me.ScanFaxCounterInfoList.Equals(objInfo.ScanFaxCounterInfoList) = False Then
                Return False
            End If

            'DetailCounterカウンタ情報
            If Me.DetailCounterInfo.Equals(objInfo.DetailCounterInfo) = False Then
                Return False
            End If

            'エコモード情報
            If Me.EcoIndex.Equals(objInfo.EcoIndex) = False Then
                Return False
            End If


            ' すべてのプロパティが等しい場合、Trueを返す
            Return True
        End Function

    End Class

End Namespace
