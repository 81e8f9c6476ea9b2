' Groups counter data into five parts, four counter lists and one detail object, for XML
' serialization. New gives every part an empty instance so the getters do not start as Nothing.
' Copy builds a fresh holder and replaces each part with that part's own Copy. Equals compares the
' parts one by one in declaration order and stops at the first mismatch.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(NameSpace:="DataObject.Device.AdminInfo")> _
Public Class CDeviceCounterInfo

#Region "Variable"
    ''' <summary>
    ''' All five parts are created in New and may be replaced through their setters; Copy and Equals
    ''' dereference each one unchecked, so none should be left Nothing. A new part must be added to
    ''' New, Copy and Equals together.
    ''' </summary>
    Private myTotalCounterInfoList As Counter.CTotalCounterInfoList
    Private myCopyCounterInfoList As Counter.CCopyCounterInfoList
    Private myPrintCounterInfoList As Counter.CPrintCounterInfoList
    Private myScanFaxCounterInfoList As Counter.CScanFaxCounterInfoList
    Private myDetailCounterInfo As Counter.CDetailCounterInfo
#End Region

#Region "Public Property"

    Public Property TotalCounterInfoList() As Counter.CTotalCounterInfoList
        Get
            Return Me.myTotalCounterInfoList
        End Get
        Set(ByVal Value As Counter.CTotalCounterInfoList)
            Me.myTotalCounterInfoList = Value
        End Set
    End Property

    Public Property CopyCounterInfoList() As Counter.CCopyCounterInfoList
        Get
            Return Me.myCopyCounterInfoList
        End Get
        Set(ByVal Value As Counter.CCopyCounterInfoList)
            Me.myCopyCounterInfoList = Value
        End Set
    End Property

    Public Property PrintCounterInfoList() As Counter.CPrintCounterInfoList
        Get
            Return Me.myPrintCounterInfoList
        End Get
        Set(ByVal Value As Counter.CPrintCounterInfoList)
            Me.myPrintCounterInfoList = Value
        End Set
    End Property

    Public Property ScanFaxCounterInfoList() As Counter.CScanFaxCounterInfoList
        Get
            Return Me.myScanFaxCounterInfoList
        End Get
        Set(ByVal Value As Counter.CScanFaxCounterInfoList)
            Me.myScanFaxCounterInfoList = Value
        End Set
    End Property

    Public Property DetailCounterInfo() As Counter.CDetailCounterInfo
        Get
            Return Me.myDetailCounterInfo
        End Get
        Set(ByVal Value As Counter.CDetailCounterInfo)
            Me.myDetailCounterInfo = Value
        End Set
    End Property
#End Region

#Region "Constructor/Finalize"
    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor, and parts missing from the input
    ''' XML keep these empty instances.
    ''' </summary>
    Public Sub New()
        Me.myTotalCounterInfoList = New Counter.CTotalCounterInfoList
        Me.myCopyCounterInfoList = New Counter.CCopyCounterInfoList
        Me.myPrintCounterInfoList = New Counter.CPrintCounterInfoList
        Me.myScanFaxCounterInfoList = New Counter.CScanFaxCounterInfoList
        Me.myDetailCounterInfo = New Counter.CDetailCounterInfo
    End Sub
#End Region

#Region "Public method"
    ''' <summary>
    ''' The empty parts that New puts on objNew are overwritten, so the result holds only objects
    ''' returned by each part's Copy, never Me's own references.
    ''' </summary>
    Public Function Copy() As CDeviceCounterInfo
        Dim objNew As New CDeviceCounterInfo
        With objNew
            .TotalCounterInfoList = Me.TotalCounterInfoList.Copy
            .CopyCounterInfoList = Me.CopyCounterInfoList.Copy
            .PrintCounterInfoList = Me.PrintCounterInfoList.Copy
            .ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy
            .DetailCounterInfo = Me.DetailCounterInfo.Copy
        End With
        Return objNew
    End Function

    ''' <summary>
    ''' objInfo is not checked for Nothing. This overload is picked only for an argument typed as
    ''' CDeviceCounterInfo; through an Object reference the inherited reference comparison runs
    ''' instead.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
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
        End With
        Return True
    End Function
#End Region

End Class

End Namespace
