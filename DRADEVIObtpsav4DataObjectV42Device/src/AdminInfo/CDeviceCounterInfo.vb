' Gathers a device's counters into one object: total, copy, print and scan/fax counter lists plus
' one detail counter record, serialized by XmlSerializer in the DataObjectV42.Device.AdminInfo
' namespace. The constructor fills every member. Copy builds a new object from each member's own
' Copy. Equals asks each member in turn to compare itself with its counterpart. Copy and Equals
' call straight into the members, so none of the five may have been set to Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.Counter
Imports System.Xml.Serialization

Namespace AdminInfo
''' <summary>
''' デバイスカウンタ情報
''' </summary>
<XmlTypeAttribute([Namespace]:="DataObjectV42.Device.AdminInfo")> _
Public Class CDeviceCounterInfo
    ''' <summary>
    ''' All five fields are set in New and replaced only through the property setters, so a newly
    ''' built object never has a Nothing member.
    ''' </summary>
    Private myTotalCounterInfoList As CTotalCounterInfoList
    Private myCopyCounterInfoList As CCopyCounterInfoList
    Private myPrintCounterInfoList As CPrintCounterInfoList
    Private myScanFaxCounterInfoList As CScanFaxCounterInfoList
    Private myDetailCounterInfo As CDetailCounterInfo

    ''' <summary>
    ''' トータルカウンタ情報クラスの一覧プロパティ
    ''' </summary>
    Public Property TotalCounterInfoList() As CTotalCounterInfoList
        Get
            TotalCounterInfoList = myTotalCounterInfoList
        End Get
        Set(ByVal Value As CTotalCounterInfoList)
            myTotalCounterInfoList = Value
        End Set
    End Property

    ''' <summary>
    ''' コピーカウンタ情報クラスの一覧プロパティ
    ''' </summary>
    Public Property CopyCounterInfoList() As CCopyCounterInfoList
        Get
            CopyCounterInfoList = myCopyCounterInfoList
        End Get
        Set(ByVal Value As CCopyCounterInfoList)
            myCopyCounterInfoList = Value
        End Set
    End Property

    ''' <summary>
    ''' プリントカウンタ情報クラスの一覧プロパティ
    ''' </summary>
    Public Property PrintCounterInfoList() As CPrintCounterInfoList
        Get
            PrintCounterInfoList = myPrintCounterInfoList
        End Get
        Set(ByVal Value As CPrintCounterInfoList)
            myPrintCounterInfoList = Value
        End Set
    End Property

    ''' <summary>
    ''' スキャン/ファックスカウンタ情報クラスの一覧プロパティ
    ''' </summary>
    Public Property ScanFaxCounterInfoList() As CScanFaxCounterInfoList
        Get
            ScanFaxCounterInfoList = myScanFaxCounterInfoList
        End Get
        Set(ByVal Value As CScanFaxCounterInfoList)
            myScanFaxCounterInfoList = Value
        End Set
    End Property

    ''' <summary>
    ''' 詳細カウンタ情報クラスプロパティ
    ''' </summary>
    Public Property DetailCounterInfo() As CDetailCounterInfo
        Get
            DetailCounterInfo = myDetailCounterInfo
        End Get
        Set(ByVal Value As CDetailCounterInfo)
            myDetailCounterInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' XmlSerializer needs this public parameterless constructor. When deserializing, it
        ' creates the object here and then assigns the members found in the XML, so members absent
        ' from the XML stay as these empty instances.
        myTotalCounterInfoList = New CTotalCounterInfoList
        myCopyCounterInfoList = New CCopyCounterInfoList
        myPrintCounterInfoList = New CPrintCounterInfoList
        myScanFaxCounterInfoList = New CScanFaxCounterInfoList
        myDetailCounterInfo = New CDetailCounterInfo
    End Sub

    ''' <summary>
    ''' インスタンスコピー関数
    ''' </summary>
    Public Function Copy() As CDeviceCounterInfo
        ' The New call already makes five fresh members. Each is then overwritten with the copy of
        ' the matching member of this object.
        Dim objNew As New CDeviceCounterInfo
        With objNew
            .TotalCounterInfoList = TotalCounterInfoList.Copy
            .CopyCounterInfoList = CopyCounterInfoList.Copy
            .PrintCounterInfoList = PrintCounterInfoList.Copy
            .ScanFaxCounterInfoList = ScanFaxCounterInfoList.Copy
            .DetailCounterInfo = DetailCounterInfo.Copy
        End With
        Copy = objNew
    End Function

    ''' <summary>
    ''' インスタンス等価評価関数
    ''' </summary>
    Public Shadows Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
        ' objInfo must not be Nothing, since reading its members through With would throw
        ' NullReferenceException. Checks run in property order and stop at the first mismatch:
        ' differing total counters return False without looking at the other four.
        With objInfo
            If Not (TotalCounterInfoList.Equals(.TotalCounterInfoList)) Then
                Equals = False
                Exit Function
            End If
            If Not (CopyCounterInfoList.Equals(.CopyCounterInfoList)) Then
                Equals = False
                Exit Function
            End If
            If Not (PrintCounterInfoList.Equals(.PrintCounterInfoList)) Then
                Equals = False
                Exit Function
            End If
            If Not (ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList)) Then
                Equals = False
                Exit Function
            End If
            If Not (DetailCounterInfo.Equals(.DetailCounterInfo)) Then
                Equals = False
                Exit Function
            End If
        End With
        Equals = True
    End Function

End Class

End Namespace
