' Serializable data classes for version information, all in the XML namespace
' DataObjectV5211.Device.Version. CMibVersionInf, COpenAPISupportVersion, CWsdl and CWsdlVersion
' combine version members. COpenAPIVersionInf holds a typed COpenAPISupportVersionList. Each
' constructor creates every member, so Copy and Equals can call into members without null checks.
' Copy builds a deep copy by calling Copy on each member. The Equals overloads compare member by
' member and stop at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Namespace Version
    ''' <summary>
    ''' XmlType gives this type the DataObjectV5211.Device.Version namespace when it is handled by
    ''' XmlSerializer. The other classes in this file carry the same attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.Version")> _
    Public Class CMibVersionInf

#Region "プロパティ"
        ''' <summary>
        '''  Version
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Version() As CCommonVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myVersion = Value
            End Set
        End Property
        ''' <summary>
        ''' ImplementVersion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property
        ''' <summary>
        ''' SupportVersion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SupportVersion() As CCommonSupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As CCommonSupportVersionList)
                mySupportVersion = Value
            End Set
        End Property
#End Region

#Region "メンバ変数"
        Private myVersion As CCommonVersion
        Private myImplementVersion As CCommonImplementVersion
        Private mySupportVersion As CCommonSupportVersionList
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Every member is created here, and Copy and Equals depend on that because they
        ''' dereference all three.
        ''' </summary>
        Public Sub New()
            myVersion = New CCommonVersion
            myImplementVersion = New CCommonImplementVersion
            mySupportVersion = New CCommonSupportVersionList()
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' オブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns>copy</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMibVersionInf
            Dim retObj As CMibVersionInf

            ' The defaults built by New are replaced below by member copies, so later changes to
            ' the copy do not reach this object.
            retObj = New CMibVersionInf
            With retObj
                .Version = Version.Copy
                .ImplementVersion = ImplementVersion.Copy
                .SupportVersion = SupportVersion.Copy
            End With

            Return retObj
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 等価比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較する同じ型のオブジェクト</param>
        ''' <returns>true:等しい false:等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
            ' This is Overloads, not Overrides, so it is used only when the argument is statically
            ' typed CMibVersionInf. Object.Equals and GetHashCode keep reference behaviour.
            ' objInfo must not be Nothing because its members are read directly.
            Dim ClsPntA As CMibVersionInf = objInfo

            If Not (Version.Equals(ClsPntA.Version)) Then Return False
            If Not (ImplementVersion.Equals(ClsPntA.ImplementVersion)) Then Return False
            If Not (SupportVersion.Equals(ClsPntA.SupportVersion)) Then Return False

            ClsPntA = Nothing
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' One supported-version entry, and the element type of COpenAPISupportVersionList.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.Version")> _
    Public Class COpenAPISupportVersion

#Region "プロパティ"
        ''' <summary>
        ''' ImplementVersion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property
        ''' <summary>
        ''' ProtocolVersion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myProtocolVersion = Value
            End Set
        End Property
#End Region

#Region "メンバ変数"
        Private myImplementVersion As CCommonImplementVersion
        Private myProtocolVersion As CCommonVersion
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Both members start non-Nothing because Copy and Equals call into them directly.
        ''' </summary>
        Public Sub New()
            myImplementVersion = New CCommonImplementVersion
            myProtocolVersion = New CCommonVersion
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' オブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns>copy</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersion
            Dim retObj As COpenAPISupportVersion

            ' This is a deep copy: both members are replaced by their own Copy results.
            retObj = New COpenAPISupportVersion
            With retObj
                .ImplementVersion = ImplementVersion.Copy
                .ProtocolVersion = ProtocolVersion.Copy
            End With

            Return retObj
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 等価比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較する同じ型のオブジェクト</param>
        ''' <returns>true:等しい false:等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
            ' objInfo must not be Nothing. The members are compared in order, and the first
            ' mismatch returns False.
            Dim ClsPntA As COpenAPISupportVersion = objInfo

            If Not (ImplementVersion.Equals(ClsPntA.ImplementVersion)) Then Return False
            If Not (ProtocolVersion.Equals(ClsPntA.ProtocolVersion)) Then Return False

            ClsPntA = Nothing
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' A typed collection over CollectionBase, where every operation goes through the protected
    ''' List.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub

#Region "プロパティ"
        Public Default Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                ' CType fails if an element of another type was stored through the untyped IList
                ' interface of CollectionBase.
                Return CType(List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal Value As COpenAPISupportVersion)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "メソッド"
#Region "Add"
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            ' Returns the index of the new element, which equals the Count before the add.
            Return (List.Add(value))
        End Function
#End Region
#Region "indexOf"
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            ' List.IndexOf compares with Object.Equals, which the Overloads Equals of the element
            ' does not replace. This lookup therefore matches by reference, and so do Remove and
            ' Contains.
            Return (List.IndexOf(value))
        End Function
#End Region
#Region "Insert"
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            List.Insert(index, value)
        End Sub
#End Region
#Region "Remove"
        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            List.Remove(value)
        End Sub
#End Region
#Region "Contains"
        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return (List.Contains(value))
        End Function
#End Region

#Region "Copy"
        ''' <summary>
        ''' オブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns>copy</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersionList
            Dim retObj As COpenAPISupportVersionList
            retObj = New COpenAPISupportVersionList

            ' Elements are copied in index order, so the result has the same Count and order. Each
            ' element goes through its own deep Copy.
            For cnt As Integer = 0 To Me.Count - 1
                retObj.Add(Me.Item(cnt).Copy)
            Next

            Return retObj
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 等価比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較する同じ型のオブジェクト</param>
        ''' <returns>true:等しい false:等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
            ' Returns False for Nothing or a different Count. Two empty lists are equal.
            If objInfo Is Nothing Then
                Return False
            Else
                If objInfo.Count <> Me.Count Then
                    Return False
                Else
                    For cnt As Integer = 0 To Me.Count - 1
                        ' Item is typed COpenAPISupportVersion, so the content-comparing overload
                        ' is chosen here. The comparison depends on order: [a, b] against [b, a]
                        ' gives False even with the same entries.
                        If Not (objInfo.Item(cnt).Equals(Me.Item(cnt))) Then Return False
                    Next
                End If
            End If

            Return True
        End Function
#End Region
#End Region
    End Class

    ''' <summary>
    ''' A wrapper whose only member is the support-version list.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.Version")> _
    Public Class COpenAPIVersionInf

#Region "プロパティ"
        ''' <summary>
        ''' SupportVersion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As COpenAPISupportVersionList)
                mySupportVersion = Value
            End Set
        End Property
#End Region

#Region "メンバ変数"
        Private mySupportVersion As COpenAPISupportVersionList
#End Region

#Region "コンストラクタ"
        Public Sub New()
            ' The list starts empty rather than Nothing, so Copy and Equals can use it at once.
            mySupportVersion = New COpenAPISupportVersionList()
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' オブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns>copy</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPIVersionInf
            Dim retObj As COpenAPIVersionInf

            retObj = New COpenAPIVersionInf
            With retObj
                ' The list's Copy copies every element, so the new object shares no entries with
                ' this one.
                .SupportVersion = SupportVersion.Copy
            End With

            Return retObj
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 等価比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較する同じ型のオブジェクト</param>
        ''' <returns>true:等しい false:等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
            Dim ClsPntA As COpenAPIVersionInf = objInfo

            ' Delegates to the list's Equals, which depends on element order and Count.
            If Not (SupportVersion.Equals(ClsPntA.SupportVersion)) Then Return False

            ClsPntA = Nothing
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Holds an Enable text next to a nested CWsdlVersion.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.Version")> _
    Public Class CWsdl

#Region "プロパティ"
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Version
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Version() As CWsdlVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CWsdlVersion)
                myVersion = Value
            End Set
        End Property
#End Region

#Region "メンバ変数"
        Private myEnable As String
        Private myVersion As CWsdlVersion
#End Region

#Region "コンストラクタ"
        Public Sub New()
            ' Equals calls Enable.Equals directly, so Enable must stay non-Nothing. It starts as
            ' "".
            myEnable = ""
            myVersion = New CWsdlVersion
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' オブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns>copy</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdl
            Dim retObj As CWsdl

            retObj = New CWsdl
            With retObj
                ' Strings are immutable, so sharing the Enable reference is enough, and only
                ' Version needs its own Copy.
                .Enable = Enable
                .Version = Version.Copy
            End With

            Return retObj
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 等価比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較する同じ型のオブジェクト</param>
        ''' <returns>true:等しい false:等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWsdl) As Boolean
            Dim ClsPntA As CWsdl = objInfo

            ' String.Equals is ordinal and case-sensitive, so "True" and "true" count as
            ' different.
            If Not (Enable.Equals(ClsPntA.Enable)) Then Return False
            If Not (Version.Equals(ClsPntA.Version)) Then Return False

            ClsPntA = Nothing
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Holds Major and Minor as text, not numbers, so "1" and "01" count as different.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.Version")> _
    Public Class CWsdlVersion

#Region "プロパティ"
        ''' <summary>
        ''' Major
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal Value As String)
                myMajor = Value
            End Set
        End Property
        ''' <summary>
        ''' Minor
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal Value As String)
                myMinor = Value
            End Set
        End Property
#End Region

#Region "メンバ変数"
        Private myMajor As String
        Private myMinor As String
#End Region

#Region "コンストラクタ"
        Public Sub New()
            ' Both start as "" because Equals calls Major.Equals and Minor.Equals on them
            ' directly.
            myMajor = ""
            myMinor = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' オブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns>copy</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdlVersion
            Dim retObj As CWsdlVersion

            retObj = New CWsdlVersion
            With retObj
                .Major = Major
                .Minor = Minor
            End With

            Return retObj
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 等価比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較する同じ型のオブジェクト</param>
        ''' <returns>true:等しい false:等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWsdlVersion) As Boolean
            Dim ClsPntA As CWsdlVersion = objInfo

            ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, Major
            ' first, then Minor.
            If Not (Major.Equals(ClsPntA.Major)) Then Return False
            If Not (Minor.Equals(ClsPntA.Minor)) Then Return False

            ClsPntA = Nothing
            Return True
        End Function
#End Region
    End Class
End Namespace
