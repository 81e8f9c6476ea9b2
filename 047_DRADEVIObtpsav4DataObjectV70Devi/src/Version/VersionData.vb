' Version data objects that XmlSerializer reads and writes under the namespace
' DataObjectV70.Device.Version. Each object is built from child version objects or strings. Every
' class follows one pattern. The parameterless constructor gives each field a new child or an
' empty string, so later member calls do not meet Nothing. Copy builds a deep copy by calling Copy
' on each child. Equals compares field by field and stops at the first difference.
' COpenAPIVersionInf holds a COpenAPISupportVersionList, a typed CollectionBase of
' COpenAPISupportVersion items whose Copy and Equals walk the items by index, and CWsdl nests a
' CWsdlVersion of Major and Minor strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace Version
    ''' <summary>
    ''' Version/MIBVersionInf
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.Version")> _
    Public Class CMibVersionInf

        ''' <summary>
        ''' The constructor sets this to a new instance. Copy and Equals call members on it
        ''' directly, so assigning Nothing through Version makes both of them throw
        ''' NullReferenceException.
        ''' </summary>
        Dim myVersion As CCommonVersion
        ''' <summary>Object Version information</summary>
        Public Property Version() As CCommonVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myVersion = Value
            End Set
        End Property

        Dim myImplementVersion As CCommonImplementVersion
        ''' <summary>Object Implement version</summary>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property

        Dim mySupportVersion As CCommonSupportVersionList
        ''' <summary>Object Support version</summary>
        Public Property SupportVersion() As CCommonSupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As CCommonSupportVersionList)
                mySupportVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' XmlSerializer needs this parameterless constructor. Filling every child here also
            ' lets Copy and Equals call into the children before any setter has run.
            myVersion = New CCommonVersion
            myImplementVersion = New CCommonImplementVersion
            mySupportVersion = New CCommonSupportVersionList
        End Sub

        ''' <summary>
        ''' Copy Instance
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMibVersionInf
            ' The new instance's constructor makes fresh children, and these lines replace them at
            ' once with copies of this instance's children, so the result shares no child object
            ' with Me.
            Dim tmpInfo As New CMibVersionInf
            tmpInfo.Version = Me.Version.Copy
            tmpInfo.ImplementVersion = Me.ImplementVersion.Copy
            tmpInfo.SupportVersion = Me.SupportVersion.Copy
            Return tmpInfo
        End Function

        ''' <summary>
        ''' check value
        ''' </summary>
        ''' <param name="objInfo">instance that compare</param>
        ''' <returns>
        ''' True:same value
        ''' False:different value
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
            ' objInfo must not be Nothing, because reading .Version on it would throw
            ' NullReferenceException. Each check hands the comparison to that child type's own
            ' Equals, and the first mismatch returns False without checking the later fields.
            With objInfo
                If (Me.Version.Equals(.Version) = False) Then
                    Return False
                End If

                If (Me.ImplementVersion.Equals(.ImplementVersion) = False) Then
                    Return False
                End If

                If (Me.SupportVersion.Equals(.SupportVersion) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' OpneAPI/SupportVersion
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.Version")> _
    Public Class COpenAPISupportVersion

        Dim myImplementVersion As CCommonImplementVersion
        ''' <summary>Implement version</summary>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property

        Dim myProtocolVersion As CCommonVersion
        ''' <summary>Protocol version</summary>
        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myProtocolVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Same reason as in CMibVersionInf: XmlSerializer needs a parameterless constructor,
            ' and both children must be non-Nothing for Copy and Equals to work.
            myImplementVersion = New CCommonImplementVersion
            myProtocolVersion = New CCommonVersion
        End Sub

        ''' <summary>
        ''' Copy Instance
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersion
            ' ImplementVersion and ProtocolVersion are each copied through their own Copy, so the
            ' new instance is independent of this one.
            Dim tmpInfo As New COpenAPISupportVersion
            tmpInfo.ImplementVersion = Me.ImplementVersion.Copy
            tmpInfo.ProtocolVersion = Me.ProtocolVersion.Copy
            Return tmpInfo
        End Function

        ''' <summary>
        ''' check value
        ''' </summary>
        ''' <param name="objInfo">instance that compare</param>
        ''' <returns>
        ''' True:same value
        ''' False:different value
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
            ' objInfo must not be Nothing. ImplementVersion is compared first, then
            ' ProtocolVersion.
            With objInfo
                If (Me.ImplementVersion.Equals(.ImplementVersion) = False) Then
                    Return False
                End If
                If (Me.ProtocolVersion.Equals(.ProtocolVersion) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Version/OpenAPIVersionInf/SupportVersionList
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The list starts empty. CollectionBase supplies the inner List that every member
            ' below goes through.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' index must be from 0 to Count - 1, or the inner list throws ArgumentOutOfRangeException.
        ''' The getter casts the stored object back to COpenAPISupportVersion.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                Return CType(List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal Value As COpenAPISupportVersion)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new item. On an empty list the first Add returns
        ''' 0 and the next returns 1.
        ''' </summary>
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match items by Object.Equals, which COpenAPISupportVersion
        ''' does not override, because its typed Equals is a separate overload. So a value-equal
        ''' item, such as one made by Copy, is not found, and IndexOf returns -1 for it.
        ''' </summary>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' index may be from 0 to Count, and passing Count appends the item at the end.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Matches by reference, as IndexOf does. CollectionBase throws ArgumentException when the
        ''' item is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            ' If value is not of type COpenAPISupportVersion, this will return false.
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy the collection
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersionList
            ' Each item is copied with its own Copy, so the new list holds new objects in the same
            ' order. An empty list gives an empty list.
            Dim tmpList As New COpenAPISupportVersionList
            For i As Integer = 0 To Me.Count - 1 Step 1
                tmpList.Add(Me(i).Copy)
            Next
            Return tmpList
        End Function

        ''' <summary>
        ''' Whether the instances have a same value.
        ''' </summary>
        ''' <param name="objInfo">will compate instance.</param>
        ''' <returns>true:the instances has a same value.<BR/>false:the instances has different value.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
            ' Unlike the other Equals methods here, a Nothing argument returns False instead of
            ' throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Differing lengths end the check early, which also keeps the indexed loop below from
            ' running past objInfo's last item.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            ' Order matters because items are compared pairwise at the same index. For example,
            ' [a, b] and [b, a] are unequal even when their items are equal. The call runs on
            ' objInfo's item, with this list's item as the argument.
            For i As Integer = 0 To Me.Count - 1 Step 1
                If (objInfo(i).Equals(Me.Item(i)) = False) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' OpenApi/openApiVersionInfo
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.Version")> _
    Public Class COpenAPIVersionInf
        Dim mySupportVersion As COpenAPISupportVersionList
        ''' <summary>Object Support version</summary>
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As COpenAPISupportVersionList)
                mySupportVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starts with an empty list so that Copy and Equals can call the list at once.
            mySupportVersion = New COpenAPISupportVersionList
        End Sub

        ''' <summary>
        ''' Copy Instance
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPIVersionInf
            Dim tmpInfo As New COpenAPIVersionInf
            ' The list's Copy copies every item, so the two objects share no list and no item.
            tmpInfo.SupportVersion = Me.SupportVersion.Copy
            Return tmpInfo
        End Function

        ''' <summary>
        ''' check value
        ''' </summary>
        ''' <param name="objInfo">instance that compare</param>
        ''' <returns>
        ''' True:same value
        ''' False:different value
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
            ' objInfo itself must not be Nothing. If its SupportVersion is Nothing, the list's
            ' Equals returns False rather than throwing.
            With objInfo
                If (Me.SupportVersion.Equals(.SupportVersion) = False) Then
                    Return False
                End If

            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Version/Wsdl
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.Version")> _
    Public Class CWsdl
        ''' <summary>
        ''' Held as text, not as a Boolean, and compared as an exact string in Equals.
        ''' </summary>
        Dim myEnable As String
        ''' <summary>Enable status</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Dim myVersion As CWsdlVersion
        ''' <summary>Version of Wsdl</summary>
        Public Property Version() As CWsdlVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CWsdlVersion)
                myVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' An empty string rather than Nothing lets Equals call Me.Enable.Equals on a fresh
            ' instance.
            myEnable = ""
            myVersion = New CWsdlVersion
        End Sub

        ''' <summary>
        ''' Copy Instance
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdl
            ' The string is assigned directly because strings are immutable. Only the Version
            ' object needs its own Copy.
            Dim tmpInfo As New CWsdl
            tmpInfo.Enable = Me.Enable
            tmpInfo.Version = Me.Version.Copy
            Return tmpInfo
        End Function

        ''' <summary>
        ''' check value
        ''' </summary>
        ''' <param name="objInfo">instance that compare</param>
        ''' <returns>
        ''' True:same value
        ''' False:different value
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWsdl) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "On" and "on" differ. If
                ' objInfo.Enable is Nothing, the result is False.
                If (Me.Enable.Equals(.Enable) = False) Then
                    Return False
                End If
                If (Me.Version.Equals(.Version) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Version/Wsdl/Version
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.Version")> _
    Public Class CWsdlVersion
        ''' <summary>
        ''' Kept as a string, so values are compared as text, not as numbers.
        ''' </summary>
        Dim myMajor As String
        ''' <summary>Major version number</summary>
        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal Value As String)
                myMajor = Value
            End Set
        End Property

        Dim myMinor As String
        ''' <summary>Minor version number</summary>
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal Value As String)
                myMinor = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both parts start as empty strings, so two new instances are equal, and Equals does
            ' not meet Nothing on this side.
            myMajor = ""
            myMinor = ""
        End Sub

        ''' <summary>
        ''' Copy Instance
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdlVersion
            ' Both strings are assigned directly, and the copy is equal to this instance as far as
            ' Equals can tell.
            Dim tmpInfo As New CWsdlVersion
            tmpInfo.Major = Me.Major
            tmpInfo.Minor = Me.Minor
            Return tmpInfo
        End Function

        ''' <summary>
        ''' check value
        ''' </summary>
        ''' <param name="objInfo">instance that compare</param>
        ''' <returns>
        ''' True:same value
        ''' False:different value
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWsdlVersion) As Boolean
            With objInfo
                ' Major and Minor must both match as exact strings. For example, Major "1" and
                ' Major "01" count as different, even though they would be equal as numbers.
                If (Me.Major.Equals(.Major) = False) Then
                    Return False
                End If
                If (Me.Minor.Equals(.Minor) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
