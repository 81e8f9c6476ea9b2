' Holds three counter lists of type Counter.CPaperSheetInfoList as one node that XmlSerializer can
' read and write through its public parameterless constructor and read/write properties. Each list
' starts as a new empty instance, so a fresh object returns no Nothing until a caller assigns one.
' copy builds a new holder from each list's own Copy, and equals compares the three lists pair by
' pair in declaration order.
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminInfo
<Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo")> _
Public Class CPaperSheetInfo

#Region " Member "
    ''' <summary>
    ''' The initializers run before the empty constructor body, so copy and equals can call through
    ''' all three lists on a new instance; a list set to Nothing through its property makes both of
    ''' them throw.
    ''' </summary>
    Private myFullColorCounterList As New Counter.CPaperSheetInfoList
    Private myBlackCounterList As New Counter.CPaperSheetInfoList
    Private myDoubleColorCounterList As New Counter.CPaperSheetInfoList
#End Region

#Region " Property "
    ''' <summary>
    ''' カラー用印刷枚数情報
    ''' </summary>
    Public Property FullColorCounterInfoList() As Counter.CPaperSheetInfoList
        Get
            Return myFullColorCounterList
        End Get
        Set(ByVal Value As Counter.CPaperSheetInfoList)
            myFullColorCounterList = Value
        End Set
    End Property
    ''' <summary>
    ''' モノクロ用印刷枚数情報
    ''' </summary>
    Public Property BlackCounterInfoList() As Counter.CPaperSheetInfoList
        Get
            Return myBlackCounterList
        End Get
        Set(ByVal Value As Counter.CPaperSheetInfoList)
            myBlackCounterList = Value
        End Set
    End Property
    ''' <summary>
    ''' 2色カラー用印刷枚数情報
    ''' </summary>
    Public Property DoubleColorCounterInfoList() As Counter.CPaperSheetInfoList
        Get
            Return myDoubleColorCounterList
        End Get
        Set(ByVal Value As Counter.CPaperSheetInfoList)
            myDoubleColorCounterList = Value
        End Set
    End Property
#End Region

#Region " Constructor "
    Public Sub New()
    End Sub
#End Region

#Region " Copy Method "
    Public Function copy() As CPaperSheetInfo
        Dim obj As New CPaperSheetInfo
        With obj
            ' How much the new holder shares with Me depends on what
            ' Counter.CPaperSheetInfoList.Copy returns; this method only assigns those results.
            .FullColorCounterInfoList = Me.FullColorCounterInfoList.Copy
            .BlackCounterInfoList = Me.BlackCounterInfoList.Copy
            .DoubleColorCounterInfoList = Me.DoubleColorCounterInfoList.Copy
        End With
        Return obj
    End Function
#End Region

#Region " Equals method "
    ''' <summary>
    ''' Returns False at the first pair whose Equals call returns False; objInfo must not be
    ''' Nothing, because its properties are read directly.
    ''' </summary>
    Public Overloads Function equals(ByVal objInfo As CPaperSheetInfo) As Boolean
        With objInfo
            If Not Me.FullColorCounterInfoList.Equals(.FullColorCounterInfoList) Then Return False
            If Not Me.BlackCounterInfoList.Equals(.BlackCounterInfoList) Then Return False
            If Not Me.DoubleColorCounterInfoList.Equals(.DoubleColorCounterInfoList) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
