' Keeps one user's usage counters: an auth number and user type as text, four type-counter lists
' and one size-counter list. Copy and Equals go through each list's own Copy and Equals, in the
' same field order. The constructor and SetDefault both create fresh empty lists, and the
' XML-ignored read-only properties derive their values from TotalCounterList by key.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
<XmlType(Namespace:="DataObjectV32.Device.UserAuth.Parameter")> _
Public Class CAuthCounter

#Region "Private Value"

    Private myAuthNo As String
    Private myUserType As String
    Private myTotalCounterList As CTypeCounterCollection
    Private myCopyCounterList As CTypeCounterCollection
    Private myPrintCounterList As CTypeCounterCollection
    Private myScanFaxCounterList As CTypeCounterCollection
    Private myTotalSizeCounterList As CSizeCounterCollection

#End Region

#Region "Public Value"

    Public Property AuthNo() As String
        Get
            Return Me.myAuthNo
        End Get
        Set(ByVal value As String)
            Me.myAuthNo = value
        End Set
    End Property
    Public Property UserType() As String
        Get
            Return Me.myUserType
        End Get
        Set(ByVal value As String)
            Me.myUserType = value
        End Set
    End Property
    Public Property TotalCounterList() As CTypeCounterCollection
        Get
            Return Me.myTotalCounterList
        End Get
        Set(ByVal value As CTypeCounterCollection)
            Me.myTotalCounterList = value
        End Set
    End Property
    Public Property CopyCounterList() As CTypeCounterCollection
        Get
            Return Me.myCopyCounterList
        End Get
        Set(ByVal value As CTypeCounterCollection)
            Me.myCopyCounterList = value
        End Set
    End Property
    Public Property PrintCounterList() As CTypeCounterCollection
        Get
            Return Me.myPrintCounterList
        End Get
        Set(ByVal value As CTypeCounterCollection)
            Me.myPrintCounterList = value
        End Set
    End Property
    Public Property ScanFaxCounterList() As CTypeCounterCollection
        Get
            Return Me.myScanFaxCounterList
        End Get
        Set(ByVal value As CTypeCounterCollection)
            Me.myScanFaxCounterList = value
        End Set
    End Property
    Public Property TotalSizeCounterList() As CSizeCounterCollection
        Get
            Return Me.myTotalSizeCounterList
        End Get
        Set(ByVal value As CSizeCounterCollection)
            Me.myTotalSizeCounterList = value
        End Set
    End Property
#End Region

    Public Sub New()
        Me.myAuthNo = ""
        ' New objects get UserType "User", while SetDefault clears it to an empty string, so the
        ' two starting states compare unequal.
        Me.myUserType = "User"
        Me.myTotalCounterList = New CTypeCounterCollection
        Me.myCopyCounterList = New CTypeCounterCollection
        Me.myPrintCounterList = New CTypeCounterCollection
        Me.myScanFaxCounterList = New CTypeCounterCollection
        Me.myTotalSizeCounterList = New CSizeCounterCollection
    End Sub

    ''' <summary>
    ''' AuthNo and UserType are copied as strings; each list field receives the result of that
    ''' list's own Copy rather than the source's list object.
    ''' </summary>
    Public Function Copy() As CAuthCounter
        Dim objInfo As New CAuthCounter

        With objInfo
            .AuthNo = Me.AuthNo
            .UserType = Me.UserType
            .TotalCounterList = Me.TotalCounterList.Copy
            .CopyCounterList = Me.CopyCounterList.Copy
            .PrintCounterList = Me.PrintCounterList.Copy
            .ScanFaxCounterList = Me.ScanFaxCounterList.Copy
            .TotalSizeCounterList = Me.TotalSizeCounterList.Copy
        End With

        Return objInfo
    End Function

    ''' <summary>
    ''' Fields are checked in declaration order and the first mismatch returns False. A Nothing
    ''' argument, or a Nothing field on this object, raises NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthCounter) As Boolean

        With objInfo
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
    ''' New lists are assigned rather than cleared, so a list obtained from a getter before the call
    ''' keeps its old contents and is no longer part of this object.
    ''' </summary>
    Public Sub SetDefault()
        Me.myAuthNo = ""
        Me.myUserType = ""
        Me.myTotalCounterList = New CTypeCounterCollection
        Me.myCopyCounterList = New CTypeCounterCollection
        Me.myPrintCounterList = New CTypeCounterCollection
        Me.myScanFaxCounterList = New CTypeCounterCollection
        Me.myTotalSizeCounterList = New CSizeCounterCollection
    End Sub

    ''' <summary>
    ''' XmlIgnore keeps these derived values out of serialized output; they are recomputed from
    ''' TotalCounterList on each read.
    ''' </summary>
    <XmlIgnore()> _
    Public ReadOnly Property TotalCounter() As String
        Get
            ' Reads the "Total" entry of TotalCounterList through GetCounterValue; the value is
            ' not summed from the other lists.
            Return Me.myTotalCounterList.GetCounterValue("Total")
        End Get
    End Property
    <XmlIgnore()> _
    Public ReadOnly Property ColorCounter() As String
        Get
            ' Converts the "FullColor", "MonoColor" and "BiColor" values of TotalCounterList to
            ' Long, sums them and returns the sum as text; for "10", "5" and "0" the result is
            ' "15". A value that cannot be converted to Long raises InvalidCastException.
            Return CType((CType(Me.myTotalCounterList.GetCounterValue("FullColor"), Long) + CType(Me.myTotalCounterList.GetCounterValue("MonoColor"), Long) + CType(Me.myTotalCounterList.GetCounterValue("BiColor"), Long)), String)
        End Get
    End Property
    <XmlIgnore()> _
    Public ReadOnly Property BwCounter() As String
        Get
            ' Reads the "Bw" entry of TotalCounterList as text.
            Return Me.myTotalCounterList.GetCounterValue("Bw")
        End Get
    End Property

End Class
End Namespace
