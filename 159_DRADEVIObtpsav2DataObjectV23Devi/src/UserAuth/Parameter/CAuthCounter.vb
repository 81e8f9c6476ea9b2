' Holds one authenticated user's usage counters: an authentication number, a user type and five
' counter collections, four by usage type and one by size. Construction and SetDefault set AuthNo
' to empty and UserType to "User", and give each list a fresh empty collection. Copy and Equals
' handle the two strings, then pass each collection through its own Copy and Equals. Three
' read-only properties excluded from XML pick display values out of the total list by key.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV23.Device.UserAuth.Parameter")> _
    Public Class CAuthCounter

        '----用途別カウンタ（ＭＦＰ）
        Private myAuthNo As String
        ''' <summary>
        ''' User kind as text; both the constructor and SetDefault set it to "User".
        ''' </summary>
        Private myUserType As String
        ''' <summary>
        ''' Totals by usage type, and the only source read by TotalCounter, ColorCounter and
        ''' BwCounter.
        ''' </summary>
        Private myTotalCounterList As CTypeCounterCollection
        Private myCopyCounterList As CTypeCounterCollection
        Private myPrintCounterList As CTypeCounterCollection
        Private myScanFaxCounterList As CTypeCounterCollection
        ''' <summary>
        ''' The single size-based collection; the other four lists share the CTypeCounterCollection
        ''' type.
        ''' </summary>
        Private myTotalSizeCounterList As CSizeCounterCollection

#Region "プロパティー"
        ''' <summary>
        ''' 認証NO
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthNo() As String
            Get
                Return Me.myAuthNo
            End Get
            Set(ByVal value As String)
                Me.myAuthNo = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー種類
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserType() As String
            Get
                Return Me.myUserType
            End Get
            Set(ByVal value As String)
                Me.myUserType = value
            End Set
        End Property

        ''' <summary>
        ''' 用途別トータルカウンタ（
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return Me.myTotalCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                Me.myTotalCounterList = value
            End Set
        End Property

        ''' <summary>
        ''' 用途コピーカラームラカウンタ（MFP）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return Me.myCopyCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                Me.myCopyCounterList = value
            End Set
        End Property

        ''' <summary>
        ''' 認証用途別プリントカラーカウンタ（MFP）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return Me.myPrintCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                Me.myPrintCounterList = value
            End Set
        End Property

        ''' <summary>
        ''' 認証用途別スキャン／ッファックスカラーカウンタ（MFP）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return Me.myScanFaxCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                Me.myScanFaxCounterList = value
            End Set
        End Property

        ''' <summary>
        ''' 認証用途別プリント＆スキャンビッグ用紙総数（MFP）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return Me.myTotalSizeCounterList
            End Get
            Set(ByVal value As CSizeCounterCollection)
                Me.myTotalSizeCounterList = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Every list is created here, so Equals, Copy and the display properties can call into
        ''' them immediately after construction.
        ''' </summary>
        Public Sub New()

            '----認証用途別カウンタ（ＭＦＰ）
            myAuthNo = ""
            myUserType = "User"

            myTotalCounterList = New CTypeCounterCollection
            myCopyCounterList = New CTypeCounterCollection
            myPrintCounterList = New CTypeCounterCollection
            myScanFaxCounterList = New CTypeCounterCollection
            myTotalSizeCounterList = New CSizeCounterCollection
        End Sub
#End Region

#Region "メソッド (Public)"

#Region "コピー"   ''2010/03/09

        ''' <summary>
        ''' The strings are assigned directly, being immutable, and each collection is taken from
        ''' its own Copy rather than shared by reference.
        ''' </summary>
        Public Function Copy() As CAuthCounter
            Dim CopyTo As New CAuthCounter
            With CopyTo

                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                .TotalCounterList = Me.TotalCounterList.Copy
                .CopyCounterList = Me.CopyCounterList.Copy
                .PrintCounterList = Me.PrintCounterList.Copy
                .ScanFaxCounterList = Me.ScanFaxCounterList.Copy
                .TotalSizeCounterList = Me.TotalSizeCounterList.Copy
            End With
            Return CopyTo
        End Function

#End Region

#Region "一致"   '2010/03/09

        ''' <summary>
        ''' Checks AuthNo and UserType first, then the five lists in declaration order, returning
        ''' False at the first difference. objInfo, both strings and every list are dereferenced, so
        ''' none may be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthCounter) As Boolean
            Dim objSrc As CAuthCounter = objInfo
            If Not Me.AuthNo.Equals(objSrc.AuthNo) Then
                Return False
            End If
            If Not Me.UserType.Equals(objSrc.UserType) Then
                Return False
            End If
            If Not Me.TotalCounterList.Equals(objSrc.TotalCounterList) Then
                Return False
            End If
            If Not Me.CopyCounterList.Equals(objSrc.CopyCounterList) Then
                Return False
            End If
            If Not Me.PrintCounterList.Equals(objSrc.PrintCounterList) Then
                Return False
            End If
            If Not Me.ScanFaxCounterList.Equals(objSrc.ScanFaxCounterList) Then
                Return False
            End If
            If Not Me.TotalSizeCounterList.Equals(objSrc.TotalSizeCounterList) Then
                Return False
            End If
            Return True
        End Function

#End Region

#Region "デフォルト値設定"   '2010/03/12

        ''' <summary>
        ''' Replaces each list with a new collection instead of emptying the old one. A caller still
        ''' holding a previous list keeps its contents and no longer sees changes made through this
        ''' object.
        ''' </summary>
        Public Sub SetDefault()

            '----認証用途別カウンタ（ＭＦＰ）
            myAuthNo = ""
            myUserType = "User"

            myTotalCounterList = New CTypeCounterCollection
            myCopyCounterList = New CTypeCounterCollection
            myPrintCounterList = New CTypeCounterCollection
            myScanFaxCounterList = New CTypeCounterCollection
            myTotalSizeCounterList = New CSizeCounterCollection

        End Sub

#End Region

        '--- 表示用
        <XmlIgnore()> _
        Public ReadOnly Property [TotalCounter]() As String
            Get
                ' Reads the "Total" key from TotalCounterList on every access; the brackets around
                ' the property name are VB escape syntax and do not change the name.
                Dim result As String = myTotalCounterList.GetCounterValue("Total")

                Return result
            End Get
        End Property

        ''' <summary>
        ''' XmlIgnore keeps these derived values out of serialized data, so they come only from
        ''' TotalCounterList.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property [ColorCounter]() As String
            Get
                ' The colour figure is read from the total list under "FullColor", not from the
                ' copy, print or scan/fax lists.
                Dim result As String = myTotalCounterList.GetCounterValue("FullColor")
                Return result
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property [BwCounter]() As String
            Get
                ' The black-and-white figure is read from the same total list under "Bw".
                Dim result As String = myTotalCounterList.GetCounterValue("Bw")
                Return result
            End Get
        End Property
#End Region

    End Class
End Namespace
