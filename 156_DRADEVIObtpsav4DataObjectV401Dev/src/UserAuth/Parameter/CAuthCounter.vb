' Holds one authenticated user's usage counters as an XML-serializable record: an auth number, a
' user type, four per-function counter collections and a size counter collection. Copy and Equals
' walk the same seven members in the same order and hand each collection to its own Copy and
' Equals. SetDefault restores the same values the field initializers give. TotalCounter,
' ColorCounter and BwCounter are computed from the total collection at call time and carry
' XmlIgnore, so they never reach the serialized form.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine


Namespace UserAuth.Parameter

    ''' <summary>
    ''' XmlType fixes the type name XmlSerializer writes, so the XML name does not follow the class
    ''' name.
    ''' </summary>
    <XmlType("AuthCounter")> _
    Public Class CAuthCounter

#Region "変数"
        '------------------------------------------------------------------------------------------------
        ' --- メンバー変数（XmlSerialize対象）
        Private myAuthNo As String = ""                         ' 認証番号（Index -1）

        ''' <summary>
        ''' SetDefault writes the same "User" literal, so changing one without the other makes a
        ''' reset object differ from a new one.
        ''' </summary>
        Private myUserType As String = "User"                   ' ユーザー種別 ( User|Guest )

        ''' <summary>
        ''' Each collection starts non-Nothing, so Copy, Equals and the counter properties can call
        ''' into it directly; assigning Nothing through a setter would make those calls throw.
        ''' </summary>
        Private myTotalCounterList As CTypeCounterCollection = New CTypeCounterCollection	' Total Counter List
        Private myCopyCounterList As CTypeCounterCollection = New CTypeCounterCollection 	' Copy Counter List
        Private myPrintCounterList As CTypeCounterCollection = New CTypeCounterCollection 	' Print Counter List
        Private myScanFaxCounterList As CTypeCounterCollection = New CTypeCounterCollection	' ScanFAX Counter List

        'Total Size Counter List
        Private myTotalSizeCounterList As CSizeCounterCollection = New CSizeCounterCollection

        '------------------------------------------------------------------------------------------------
        ' --- プロパティー
#End Region

#Region "プロパティー"
        Public Property AuthNo() As String
            Get
                Return myAuthNo
            End Get
            Set(ByVal value As String)
                myAuthNo = value
            End Set
        End Property

        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal value As String)
                myUserType = value
            End Set
        End Property

        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return myTotalCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myTotalCounterList = value
            End Set
        End Property

        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return myCopyCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myCopyCounterList = value
            End Set
        End Property

        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return myPrintCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myPrintCounterList = value
            End Set
        End Property

        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return myScanFaxCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myScanFaxCounterList = value
            End Set
        End Property

        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return myTotalSizeCounterList
            End Get
            Set(ByVal value As CSizeCounterCollection)
                myTotalSizeCounterList = value
            End Set
        End Property
#End Region

        Public Sub New()

        End Sub

#Region "メソッド"
        '------------------------------------------------------------------------------------------------
        ' --- メソッド
        Public Function Copy() As CAuthCounter
            ' Strings are shared, since they are immutable, while each collection is replaced by
            ' its own Copy, so later edits to the copy do not reach this instance.
            Dim retObj As New CAuthCounter()
            With retObj
                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                .TotalCounterList = Me.TotalCounterList.Copy()
                .CopyCounterList = Me.CopyCounterList.Copy()
                .PrintCounterList = Me.PrintCounterList.Copy()
                .ScanFaxCounterList = Me.ScanFaxCounterList.Copy()
                .TotalSizeCounterList = Me.TotalSizeCounterList.Copy()
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' Stops at the first mismatch; string members use ordinal, case-sensitive String.Equals
        ''' and collections use their own Equals. objInfo must not be Nothing, because its members
        ''' are read directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthCounter) As Boolean
            With objInfo
                If Not Me.AuthNo.Equals(.AuthNo) Then
                    Return False
                End If
                If Not Me.UserType.Equals(.UserType) Then
                    Return False
                End If
                If Not Me.TotalCounterList.Equals(.TotalCounterList) Then
                    Return False
                End If
                If Not Me.CopyCounterList.Equals(.CopyCounterList) Then
                    Return False
                End If
                If Not Me.PrintCounterList.Equals(.PrintCounterList) Then
                    Return False
                End If
                If Not Me.ScanFaxCounterList.Equals(.ScanFaxCounterList) Then
                    Return False
                End If
                If Not Me.TotalSizeCounterList.Equals(.TotalSizeCounterList) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Replaces every collection with a new empty one instead of clearing it, so a caller still
        ''' holding an old collection keeps its contents.
        ''' </summary>
        Public Sub SetDefault()
            myAuthNo = ""
            myUserType = "User"
            myTotalCounterList = New CTypeCounterCollection()
            myCopyCounterList = New CTypeCounterCollection()
            myPrintCounterList = New CTypeCounterCollection()
            myScanFaxCounterList = New CTypeCounterCollection()
            myTotalSizeCounterList = New CSizeCounterCollection()
        End Sub

        <XmlIgnore()> _
        Public ReadOnly Property TotalCounter() As String
            Get
                ' Returns the text stored under the "Total" key as is, with no numeric conversion.
                Return myTotalCounterList.GetCounterValue("Total")
            End Get
        End Property

        ''' <summary>
        ''' Gets カラーカウンタ値
        ''' </summary>
        ''' <value>カラーカウンタ値</value>
        <XmlIgnore()> _
        Default Public ReadOnly Property ColorCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' When the CUserAndTrack's ColorManage is exactly "Black", mono-color and bi-color
                ' pages leave the color count and are added to the black-and-white count in
                ' BwCounter, so the two properties split the same totals differently per mode.
                If sColorManage.ColorManage.Equals("Black") Then
                    ' Example: FullColor "10", MonoColor "3", BiColor "2" gives "10" here and "15"
                    ' in the other branch. Each value passes through Long, so text that does not
                    ' convert throws.
                    Return CType((CType(myTotalCounterList.GetCounterValue("FullColor"), Long)), String)
                Else
                    Return CType((CType(myTotalCounterList.GetCounterValue("FullColor"), Long) + CType(myTotalCounterList.GetCounterValue("MonoColor"), Long) + CType(myTotalCounterList.GetCounterValue("BiColor"), Long)), String)
                End If
            End Get
        End Property

        ''' <summary>
        ''' Gets BWカウンタ値
        ''' </summary>
        ''' <value>BWカウンタ値</value>
        <XmlIgnore()> _
        Public ReadOnly Property BwCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                If sColorManage.ColorManage.Equals("Black") Then
                    ' Example: Bw "100", MonoColor "3", BiColor "2" gives "105" in Black mode,
                    ' while the other branch returns "100" untouched. Only this branch goes
                    ' through Long, so a stored "007" comes back as "7" here but unchanged below.
                    Return CType((CType(myTotalCounterList.GetCounterValue("Bw"), Long) + CType(myTotalCounterList.GetCounterValue("MonoColor"), Long) + CType(myTotalCounterList.GetCounterValue("BiColor"), Long)), String)
                Else
                    Return myTotalCounterList.GetCounterValue("Bw")
                End If
            End Get
        End Property

#End Region

    End Class

End Namespace
