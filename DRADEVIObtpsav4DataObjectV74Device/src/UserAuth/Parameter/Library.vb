' Holds authentication parameter settings as XML-serializable data objects: plain holders of
' string fields, typed lists built on CollectionBase, composite controls that own nested lists,
' and an enable setting with an edit state. Every type offers Copy, which builds a new instance
' and calls Copy on nested objects and list elements instead of assigning their references. Every
' type also offers a typed Equals overload that compares fields one by one with case-sensitive
' ordinal string comparison. Lists compare their counts first and then their elements by position.
' The XML serializer builds these objects through their parameterless constructors and fills their
' public read-write properties, so any property not marked XmlIgnore is written and read back.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' The XmlType namespace qualifies this type in serialized XML; every type here except
    ''' CStrengthenAuthSetting uses the same namespace.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CSizeCounter
        ''' <summary>
        ''' Both fields start as empty strings because Equals calls String.Equals on them, and those
        ''' calls need non-Nothing values.
        ''' </summary>
        Private mySizeCode As String
        Private myCount As String

        Public Sub New()
            mySizeCode = ""
            myCount = ""
        End Sub
        ''' <summary>
        ''' Strings are immutable, so copying the references gives an independent counter; assigning
        ''' a new SizeCode to the copy leaves the source unchanged.
        ''' </summary>
        Public Function Copy() As CSizeCounter
            Dim objInfo As New CSizeCounter
            With objInfo
                .SizeCode = SizeCode
                .Count = Count
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares SizeCode, then Count, as exact text and returns False at the first mismatch; a
        ''' Count of "1" differs from "01". This overload does not override Object.Equals, so list
        ''' searches still match CSizeCounter items by reference.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounter) As Boolean
            With objInfo
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function


        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Typed list of CSizeCounter that forwards every member to the CollectionBase inner list. Its
    ''' validation throws ArgumentNullException when Nothing is passed to Add, Insert, Remove or the
    ''' Item setter.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CSizeCounterCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Indexes are zero-based; an index below zero, or at or beyond Count, throws
        ''' ArgumentOutOfRangeException from the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CSizeCounter
            Get
                Return CType(List(index), CSizeCounter)
            End Get
            Set(ByVal Value As CSizeCounter)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position of the new item, so the first Add on an empty list returns 0 and
        ''' the third returns 2.
        ''' </summary>
        Public Function Add(ByVal value As CSizeCounter) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' The inner list matches with Object.Equals, which CSizeCounter leaves as reference
        ''' identity, so only the same instance is found; an equal-valued copy gives -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSizeCounter) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' The index may equal Count, which appends; items at and after the index move up by one.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSizeCounter)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Matches by reference like IndexOf; CollectionBase throws ArgumentException when the
        ''' instance is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CSizeCounter)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Returns False for a copy of a stored counter, even when every field matches.
        ''' </summary>
        Public Function Contains(ByVal value As CSizeCounter) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Adds a Copy of each element in order, so changing a counter in the result leaves the
        ''' counters in this list unchanged.
        ''' </summary>
        Public Function Copy() As CSizeCounterCollection
            Dim objInfo As New CSizeCounterCollection
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Order-sensitive: two lists holding equal counters in the order A, B and B, A are
        ''' unequal, because element i is compared only with element i.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounterCollection) As Boolean

            ' Nothing never equals a list, not even an empty one.
            If objInfo Is Nothing Then Return False
            ' Lists of different lengths cannot match, and this check keeps the loop from indexing
            ' past the end of the shorter list.
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                ' Uses the CSizeCounter value overload, so elements match by SizeCode and Count
                ' rather than by identity.
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Holds four strings. CertSize and CertData are kept as plain text and are never parsed here.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CSMime
        Private myAddressType As String
        Private myAddressNo As String
        Private myCertSize As String
        Private myCertData As String

        ''' <summary>
        ''' Every field starts empty so Equals can call String.Equals on each of them on a new
        ''' instance.
        ''' </summary>
        Public Sub New()
            myAddressType = ""
            myAddressNo = ""
            myCertSize = ""
            myCertData = ""
        End Sub
        Public Function Copy() As CSMime
            Dim objInfo As New CSMime
            With objInfo
                .AddressType = AddressType
                .AddressNo = AddressNo
                .CertSize = CertSize
                .CertData = CertData
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' All four fields must match exactly; a CertSize of "100" differs from "0100", because
        ''' sizes are compared as text.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSMime) As Boolean
            With objInfo
                If Not Me.AddressType.Equals(.AddressType) Then Return False
                If Not Me.AddressNo.Equals(.AddressNo) Then Return False
                If Not Me.CertSize.Equals(.CertSize) Then Return False
                If Not Me.CertData.Equals(.CertData) Then Return False
            End With
            Return True
        End Function


        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal Value As String)
                myAddressType = Value
            End Set
        End Property

        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal Value As String)
                myAddressNo = Value
            End Set
        End Property

        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal Value As String)
                myCertSize = Value
            End Set
        End Property

        Public Property CertData() As String
            Get
                Return myCertData
            End Get
            Set(ByVal Value As String)
                myCertData = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Combines a list of string values, a list type, and a selection list.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CStaticMultipleSelectionControl
        Private myValueList As CStaticMultipleValueList
        Private myListType As String
        Private mySelectionList As CSelectionList

        ''' <summary>
        ''' The nested lists are created here so that Copy and Equals can call into them on a
        ''' freshly constructed instance.
        ''' </summary>
        Public Sub New()
            myValueList = New CStaticMultipleValueList
            myListType = ""
            mySelectionList = New CSelectionList
        End Sub
        Public Function Copy() As CStaticMultipleSelectionControl
            Dim objInfo As New CStaticMultipleSelectionControl
            With objInfo
                ' Each list is copied through its own Copy method rather than by assigning the
                ' reference, while ListType shares its immutable string.
                .ValueList = ValueList.Copy()
                .ListType = ListType
                .SelectionList = SelectionList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Delegates to each list's Equals, so ValueList must hold the same strings in the same
        ''' order.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStaticMultipleSelectionControl) As Boolean
            With objInfo
                If Not Me.ValueList.Equals(.ValueList) Then Return False
                If Not Me.ListType.Equals(.ListType) Then Return False
                If Not Me.SelectionList.Equals(.SelectionList) Then Return False
            End With
            Return True
        End Function

        Public Property ValueList() As CStaticMultipleValueList
            Get
                Return myValueList
            End Get
            Set(ByVal Value As CStaticMultipleValueList)
                myValueList = Value
            End Set
        End Property

        Public Property ListType() As String
            Get
                Return myListType
            End Get
            Set(ByVal Value As String)
                myListType = Value
            End Set
        End Property

        Public Property SelectionList() As CSelectionList
            Get
                Return mySelectionList
            End Get
            Set(ByVal Value As CSelectionList)
                mySelectionList = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Typed list of strings on CollectionBase. Like the counter list, it rejects Nothing in Add,
    ''' Insert, Remove and the Item setter.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CStaticMultipleValueList
        Inherits CollectionBase

        ''' <summary>
        ''' CStr converts the stored object back to a String for callers.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As String
            Get
                Return CStr(List(index))
            End Get
            Set(ByVal Value As String)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As String) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' String overrides Object.Equals, so IndexOf, Contains and Remove match by text,
        ''' case-sensitively: searching for "abc" finds "abc" but not "ABC".
        ''' </summary>
        Public Function IndexOf(ByVal value As String) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes only the first matching string when there are duplicates, and throws
        ''' ArgumentException when no element matches.
        ''' </summary>
        Public Sub Remove(ByVal value As String)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' A new list holds the same immutable strings, so adding or removing items in the copy
        ''' does not change this list.
        ''' </summary>
        Public Function Copy() As CStaticMultipleValueList
            Dim objInfo As New CStaticMultipleValueList
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me(i))
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Nothing or a different count returns False. Otherwise each position is compared with
        ''' ordinal String.Equals, so order and case both matter.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStaticMultipleValueList) As Boolean

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next
            Return True
        End Function
    End Class


    ''' <summary>
    ''' Holds a single selected value, a list type, and a selection list.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CStaticSelectionControl
        Private myValue As String
        Private myListType As String
        Private mySelectionList As CSelectionList

        Public Sub New()
            myValue = ""
            myListType = ""
            mySelectionList = New CSelectionList
        End Sub
        ''' <summary>
        ''' Value and ListType share immutable strings; only SelectionList is copied through its own
        ''' Copy method.
        ''' </summary>
        Public Function Copy() As CStaticSelectionControl
            Dim objInfo As New CStaticSelectionControl
            With objInfo
                .Value = Value
                .ListType = ListType
                .SelectionList = SelectionList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Value is compared as exact text, and SelectionList through its own Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStaticSelectionControl) As Boolean
            With objInfo
                If Not Me.Value.Equals(.Value) Then Return False
                If Not Me.ListType.Equals(.ListType) Then Return False
                If Not Me.SelectionList.Equals(.SelectionList) Then Return False
            End With
            Return True
        End Function

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        Public Property ListType() As String
            Get
                Return myListType
            End Get
            Set(ByVal Value As String)
                myListType = Value
            End Set
        End Property

        Public Property SelectionList() As CSelectionList
            Get
                Return mySelectionList
            End Get
            Set(ByVal Value As CSelectionList)
                mySelectionList = Value
            End Set
        End Property


    End Class

    ''' <summary>
    ''' XmlTypeAttribute names the XML type StrengthenAuthSetting and gives it no namespace, unlike
    ''' the other types here.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="StrengthenAuthSetting")> _
    Public Class CStrengthenAuthSetting

#Region " Constant "
        ''' <summary>
        ''' The IsEnable setter writes exactly these strings, and its getter compares against "On"
        ''' while ignoring case.
        ''' </summary>
        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"
#End Region

        ''' <summary>
        ''' Enable is the raw text that gets serialized, and a new instance holds "Off".
        ''' </summary>
        Private myEnable As String
        Private myDomainSetting As CDomainSetting

        ''' <summary>
        ''' EditFlag is never serialized, so an object rebuilt from XML carries the constructor's
        ''' NotRegistered.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag

        Public Sub New()
            myEnable = FUNC_COMMON_OFF
            myDomainSetting = New CDomainSetting
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' EditFlag is carried into the copy even though Equals ignores it.
        ''' </summary>
        Public Function Copy() As CStrengthenAuthSetting
            Dim objInfo As New CStrengthenAuthSetting
            With objInfo
                .Enable = Enable
                .DomainSetting = DomainSetting.Copy()
                .EditFlag = EditFlag
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares Enable as raw text and DomainSetting through its own Equals, and leaves
        ''' EditFlag out. A Modified setting and a NotRegistered setting with the same data are
        ''' therefore equal. Enable values "on" and "On" are unequal, although IsEnable is True for
        ''' both.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStrengthenAuthSetting) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.DomainSetting.Equals(.DomainSetting) Then Return False
            End With
            Return True
        End Function

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Serializes DomainSetting as a child element named DomainSetting.
        ''' </summary>
        <XmlElement("DomainSetting")> _
        Public Property DomainSetting() As CDomainSetting
            Get
                Return myDomainSetting
            End Get
            Set(ByVal Value As CDomainSetting)
                myDomainSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of Enable, kept out of XML so the state is written only once, as the Enable
        ''' string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing or an empty string counts as disabled.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then Return False
                ' Upper-cases both sides, so "on", "ON" and "On" give True, while "Off", "Yes" or
                ' "1" give False.
                If myEnable.ToUpper.Equals(FUNC_COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Normalizes the stored text: after setting True, Enable reads "On" whatever
                ' casing it held before.
                If Value Then
                    myEnable = FUNC_COMMON_ON
                Else
                    myEnable = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Tracks edit state in memory only; IsError and IsEdited read it.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' True only for OnError and OnErrorDuplicate; every other flag, including Modified, gives
        ''' False.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Only Modified counts as edited, so NotRegistered, the constructor default, gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

    End Class

    ''' <summary>
    ''' Holds a value, a list type and a list button name, all starting empty so Equals can compare
    ''' them.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CStringControl
        Private myValue As String
        Private myListType As String
        Private myListButtonName As String


        Public Sub New()
            myValue = ""
            myListType = ""
            myListButtonName = ""
        End Sub
        Public Function Copy() As CStringControl
            Dim objInfo As New CStringControl
            With objInfo
                .Value = Value
                .ListType = ListType
                .ListButtonName = ListButtonName
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' All three strings must match exactly and case-sensitively.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStringControl) As Boolean
            With objInfo
                If Not Me.Value.Equals(.Value) Then Return False
                If Not Me.ListType.Equals(.ListType) Then Return False
                If Not Me.ListButtonName.Equals(.ListButtonName) Then Return False
            End With
            Return True
        End Function

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        Public Property ListType() As String
            Get
                Return myListType
            End Get
            Set(ByVal Value As String)
                myListType = Value
            End Set
        End Property

        Public Property ListButtonName() As String
            Get
                Return myListButtonName
            End Get
            Set(ByVal Value As String)
                myListButtonName = Value
            End Set
        End Property


    End Class

    ''' <summary>
    ''' Holds an input value with its display and keyboard types and its Min and Max limits, all
    ''' kept as strings.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CStringInputControl
        Private myValue As String
        Private myDisplayType As String
        Private myKeyBoardType As String
        Private myMin As String
        Private myMax As String


        Public Sub New()
            myValue = ""
            myDisplayType = ""
            myKeyBoardType = ""
            myMin = ""
            myMax = ""

        End Sub
        Public Function Copy() As CStringInputControl
            Dim objInfo As New CStringInputControl
            With objInfo
                .Value = Value
                .DisplayType = DisplayType
                .KeyBoardType = KeyBoardType
                .Min = Min
                .Max = Max
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the fields in declaration order and stops at the first mismatch.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStringInputControl) As Boolean
            With objInfo
                If Not Me.Value.Equals(.Value) Then Return False
                If Not Me.DisplayType.Equals(.DisplayType) Then Return False
                If Not Me.KeyBoardType.Equals(.KeyBoardType) Then Return False
                ' Min and Max are compared as text, not as numbers, so "5" and "05" are unequal.
                If Not Me.Min.Equals(.Min) Then Return False
                If Not Me.Max.Equals(.Max) Then Return False
            End With
            Return True
        End Function

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        Public Property DisplayType() As String
            Get
                Return myDisplayType
            End Get
            Set(ByVal Value As String)
                myDisplayType = Value
            End Set
        End Property

        Public Property KeyBoardType() As String
            Get
                Return myKeyBoardType
            End Get
            Set(ByVal Value As String)
                myKeyBoardType = Value
            End Set
        End Property
        Public Property Min() As String
            Get
                Return myMin
            End Get
            Set(ByVal Value As String)
                myMin = Value
            End Set
        End Property

        Public Property Max() As String
            Get
                Return myMax
            End Get
            Set(ByVal Value As String)
                myMax = Value
            End Set
        End Property


    End Class

    ''' <summary>
    ''' Holds a single text value that starts empty.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CTextControl
        Private myValue As String

        Public Sub New()
            myValue = ""
        End Sub
        Public Function Copy() As CTextControl
            Dim objInfo As New CTextControl
            With objInfo
                .Value = Value
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equal only when Value matches exactly, with case counting.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTextControl) As Boolean
            With objInfo
                If Not Me.Value.Equals(.Value) Then Return False
            End With
            Return True
        End Function


        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property


    End Class

    ''' <summary>
    ''' Holds a Boolean value and the names of its true and false buttons.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CToggleControl
        ''' <summary>
        ''' A new toggle starts False with empty button names.
        ''' </summary>
        Private myValue As Boolean
        Private myTrueButtonName As String
        Private myFalseButtonName As String

        Public Sub New()
            myValue = False
            myTrueButtonName = ""
            myFalseButtonName = ""
        End Sub
        Public Function Copy() As CToggleControl
            Dim objInfo As New CToggleControl
            With objInfo
                .Value = Value
                .TrueButtonName = TrueButtonName
                .FalseButtonName = FalseButtonName
            End With
            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CToggleControl) As Boolean
            With objInfo
                ' Boolean.Equals compares values directly, so Value has no non-Nothing
                ' precondition, unlike the string fields.
                If Not Me.Value.Equals(.Value) Then Return False
                If Not Me.TrueButtonName.Equals(.TrueButtonName) Then Return False
                If Not Me.FalseButtonName.Equals(.FalseButtonName) Then Return False
            End With
            Return True
        End Function

        Public Property Value() As Boolean
            Get
                Return myValue
            End Get
            Set(ByVal Value As Boolean)
                myValue = Value
            End Set
        End Property

        Public Property TrueButtonName() As String
            Get
                Return myTrueButtonName
            End Get
            Set(ByVal Value As String)
                myTrueButtonName = Value
            End Set
        End Property

        Public Property FalseButtonName() As String
            Get
                Return myFalseButtonName
            End Get
            Set(ByVal Value As String)
                myFalseButtonName = Value
            End Set
        End Property


    End Class

End Namespace
