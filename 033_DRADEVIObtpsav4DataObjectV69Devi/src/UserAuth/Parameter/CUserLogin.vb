' Plain data objects that carry a user's box-limit, bandwidth-send, colour-send and
' reference-licence parameters through XML serialization. Each value is stored as a string
' property that is written to XML, and the XmlIgnore Boolean or Integer properties convert that
' string in both directions. Each class has Copy, a typed Equals overload and SetDefault.
' Composite classes hand these calls down to their children: CUserReferLicence holds a level
' setting and a group setting, and the group setting owns a collection of group entries.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Box-limit switch plus limit value, both kept as text. LimitOn is written as "On"/"Off"
    ''' through IsLimitOn, and Limit is a number in text form that is read through LimitValue.
    ''' </summary>
    <XmlType("UserBoxLimit")> _
    Public Class CUserBoxLimit
        ''' <summary>
        ''' Switch text. Only the exact, case-sensitive string "Off" counts as off; any other text,
        ''' including "off" or an empty string, reads as on in IsLimitOn.
        ''' </summary>
        Private myLimitOn As String
        ''' <summary>
        ''' Limit text. LimitValue treats any non-numeric content as 0 rather than failing.
        ''' </summary>
        Private myLimit As String

        Public Property LimitOn() As String
            Get
                Return Me.myLimitOn
            End Get
            Set(ByVal value As String)
                Me.myLimitOn = value
            End Set
        End Property

        Public Property Limit() As String
            Get
                Return Me.myLimit
            End Get
            Set(ByVal value As String)
                Me.myLimit = value
            End Set
        End Property

        ''' <summary>
        ''' Starts in the same state that SetDefault produces: limit off, limit "0".
        ''' </summary>
        Public Sub New()
            myLimitOn = "Off"
            myLimit = "0"
        End Sub

        ''' <summary>
        ''' Strings are immutable, so copying the two references gives an independent object.
        ''' </summary>
        Public Function Copy() As CUserBoxLimit
            Dim ret As New CUserBoxLimit
            With ret
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Typed overload that sits beside Object.Equals rather than overriding it, so it is used
        ''' only when the argument is statically a CUserBoxLimit.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxLimit) As Boolean
            With objInfo
                ' The switch text is compared case-insensitively, so "ON" equals "on" here, even
                ' though IsLimitOn only tests for exact "Off".
                If Me.LimitOn.ToLower.Equals(.LimitOn.ToLower) = False Then
                    Return False
                End If
                ' The limit value matters only while this side's limit is on. Two objects with
                ' LimitOn "Off" and Limit "5" and "9" compare equal.
                If Me.IsLimitOn = True AndAlso Me.Limit.Equals(.Limit) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Same values as the constructor, so a reset object equals a freshly built one.
        ''' </summary>
        Public Sub SetDefault()
            myLimitOn = "Off"
            myLimit = "0"
        End Sub

        ''' <summary>
        ''' Boolean view of LimitOn that is kept out of XML. The getter returns False only for exact
        ''' "Off"; the setter writes back "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                If myLimitOn = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myLimitOn = "On"
                Else
                    myLimitOn = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Integer view of Limit that is kept out of XML.
        ''' </summary>
        <XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' Numeric text is converted with Visual Basic rounding, so "12" gives 12 and
                ' "12.6" gives 13; text such as "abc" or an empty string falls through to 0.
                If IsNumeric(myLimit) Then
                    Return CType(myLimit, Integer)
                End If
                Return 0
            End Get
            Set(ByVal value As Integer)
                ' The integer is stored as its decimal text by implicit conversion, so 42 becomes
                ' "42".
                myLimit = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Send flag, limit switch and limit value kept as text. The Boolean flags are stored as
    ''' "True"/"False" rather than "On"/"Off".
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.UserAuth.Parameter")> _
    Public Class CUserBwSend

        Private mySend As String
        ''' <summary>制限有無</summary>
        Private myLimitOn As String
        ''' <summary>
        ''' Limit text, empty by default. It has no typed view here.
        ''' </summary>
        Private myLimit As String

        Public Property [Send]() As String
            Get
                Return Me.mySend
            End Get
            Set(ByVal value As String)
                Me.mySend = value
            End Set
        End Property

        ''' <summary>制限有無</summary>
        Public Property LimitOn() As String
            Get
                Return Me.myLimitOn
            End Get
            Set(ByVal value As String)
                Me.myLimitOn = value
            End Set
        End Property

        Public Property Limit() As String
            Get
                Return Me.myLimit
            End Get
            Set(ByVal value As String)
                Me.myLimit = value
            End Set
        End Property

        ''' <summary>
        ''' CStr(False) stores "False" in both flags, which the IsSend and IsLimitOn getters can
        ''' convert back.
        ''' </summary>
        Public Sub New()
            mySend = CStr(False)
            myLimitOn = CStr(False)
            myLimit = ""
        End Sub

        Public Function Copy() As CUserBwSend
            Dim ret As New CUserBwSend
            With ret
                .Send = Me.Send
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With
            Return ret
        End Function

        ''' <summary>
        ''' All three strings must match exactly, case included, so "True" and "true" are unequal
        ''' here even though both convert to True.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserBwSend) As Boolean
            With objInfo
                If Me.Send.Equals(.Send) = False Then
                    Return False
                End If
                If Me.LimitOn.Equals(.LimitOn) = False Then
                    Return False
                End If
                If Me.Limit.Equals(.Limit) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>全てのチェックをデフォルト設定にする</summary>
        ''' <remarks>デフォルト値は未チェック</remarks>
        Public Sub SetDefault()
            mySend = CStr(False)
            myLimitOn = CStr(False)
            myLimit = ""
        End Sub

        ''' <summary>
        ''' Boolean view of Send that is kept out of XML.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                ' Uses the language's string-to-Boolean conversion: "True"/"False" in any case
                ' works, and numeric text such as "0" or "1" also converts. Other text, such as
                ' "On", raises InvalidCastException.
                Return CType(mySend, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as "True" or "False" by implicit conversion.
                mySend = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' Same conversion rules as IsSend, applied to the limit switch.
                Return CType(myLimitOn, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myLimitOn = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Colour-send flag stored as "True"/"False" text, with IsSend as its Boolean view.
    ''' </summary>
    <XmlType(TypeName:="UserColorSend")> _
    Public Class CUserColorSend
        Private mySend As String

        Public Property [Send]() As String
            Get
                Return Me.mySend
            End Get
            Set(ByVal value As String)
                Me.mySend = value
            End Set
        End Property


        Public Sub New()
            mySend = CStr(False)
        End Sub

        Public Function Copy() As CUserColorSend
            Dim ret As New CUserColorSend
            With ret
                .Send = Me.Send
            End With
            Return ret
        End Function

        Public Overloads Function Equals(ByVal objInfo As CUserColorSend) As Boolean
            With objInfo
                ' Unlike CUserBwSend, the send text is compared case-insensitively, so "TRUE"
                ' equals "true".
                If Me.Send.ToLower.Equals(.Send.ToLower) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            ' Assigning the Boolean False stores the text "False", the same value the constructor
            ' sets with CStr(False).
            mySend = False
        End Sub

        <XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                Return CType(Me.mySend, Boolean)
            End Get
            Set(ByVal value As Boolean)
                mySend = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Typed list of reference-licence group entries, built on CollectionBase. Items are kept in
    ''' insertion order, and that order is significant to Equals.
    ''' </summary>
    <XmlType(TypeName:="ReferGroupList")> _
    Public Class CUserReferGroupCollection

        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Number of entries that SetDefault appends.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 20

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Casts the stored object back to CUserReferLicenceGroup, so an index out of range raises
        ''' the CollectionBase exception.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CUserReferLicenceGroup
            Get
                Return CType(List(index), CUserReferLicenceGroup)
            End Get
            Set(ByVal value As CUserReferLicenceGroup)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CUserReferLicenceGroup) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CUserReferLicenceGroup) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CUserReferLicenceGroup)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CUserReferLicenceGroup)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Contains, IndexOf and Remove go through Object.Equals, which the entries do not
        ''' override, so they match by reference and not by field values.
        ''' </summary>
        Public Function Contains(ByVal value As CUserReferLicenceGroup) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Deep copy: each entry is cloned, so changes to the copy do not reach this collection.
        ''' </summary>
        Public Function Copy() As CUserReferGroupCollection
            Dim ret As New CUserReferGroupCollection
            For index As Integer = 0 To Me.Count - 1
                ret.Add(Me.Item(index).Copy)
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Compares position by position using the entries' typed Equals. The same groups in a
        ''' different order are unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserReferGroupCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' A count mismatch fails fast; this also lets the loop index both lists safely.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For index As Integer = 0 To Me.Count - 1
                If objInfo(index).Equals(Me.Item(index)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Appends MAX_COUNT fresh default entries without clearing first. On an empty list the
        ''' count becomes 20, but on a list that already holds 3 entries it becomes 23.
        ''' </summary>
        Public Sub SetDefault()
            For i As Integer = 1 To CUserReferGroupCollection.MAX_COUNT Step 1
                Dim cParam As New CUserReferLicenceGroup
                cParam.SetDefault()
                Add(cParam)
            Next
        End Sub

        ''' <summary>
        ''' Linear search on ReferGroupNo by exact string match that returns the first hit or
        ''' Nothing. Default entries all carry "1", so after SetDefault a lookup of "1" returns the
        ''' entry at index 0.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CUserReferLicenceGroup
            For i As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(i).ReferGroupNo = _Index Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function

    End Class

    ''' <summary>
    ''' Group-based reference switch plus its list of group entries. EnableReferGroup follows the
    ''' same "On"/"Off" convention as the other switches.
    ''' </summary>
    <XmlType(TypeName:="ReferGroupSetting")> _
    Public Class CUserReferGroupSetting
        Private myEnableReferGroup As String
        Private myReferGroupList As CUserReferGroupCollection
        Public Const MAX_COUNT As Integer = 20

        Public Property EnableReferGroup() As String
            Get
                Return Me.myEnableReferGroup
            End Get
            Set(ByVal value As String)
                Me.myEnableReferGroup = value
            End Set
        End Property

        ''' <summary>
        ''' The setter replaces the list reference without copying, so the caller and this object
        ''' then share that list.
        ''' </summary>
        Public Property ReferGroupList() As CUserReferGroupCollection
            Get
                Return Me.myReferGroupList
            End Get
            Set(ByVal value As CUserReferGroupCollection)
                Me.myReferGroupList = value
            End Set
        End Property

        Public Sub New()
            myEnableReferGroup = "Off"
            myReferGroupList = New CUserReferGroupCollection
        End Sub

        ''' <summary>
        ''' Copies the switch text and deep-copies the group list through the collection's Copy.
        ''' </summary>
        Public Function Copy() As CUserReferGroupSetting
            Dim ret As New CUserReferGroupSetting
            With ret
                .EnableReferGroup = Me.EnableReferGroup
                .ReferGroupList = Me.ReferGroupList.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' The switch is compared exactly, case included, and then the lists are compared entry by
        ''' entry in order.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserReferGroupSetting) As Boolean
            With objInfo
                If Me.EnableReferGroup.Equals(.EnableReferGroup) = False Then
                    Return False
                End If
                If Me.ReferGroupList.Equals(.ReferGroupList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' The group list is appended to, not cleared. Calling this twice leaves 40 default
        ''' entries, and the result equals a fresh default only when the list was empty before.
        ''' </summary>
        Public Sub SetDefault()
            myEnableReferGroup = "Off"
            myReferGroupList.SetDefault()
        End Sub

        ''' <summary>
        ''' Boolean view of EnableReferGroup that is kept out of XML. Only exact "Off" reads as
        ''' False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableReferGroup() As Boolean
            Get
                If myEnableReferGroup = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnableReferGroup = "On"
                Else
                    myEnableReferGroup = "Off"
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Level-based reference switch and level value, both kept as text. ReferLevel has no numeric
    ''' view here.
    ''' </summary>
    <XmlType(TypeName:="ReferLevelSetting")> _
    Public Class CUserReferLevelSetting
        Private myEnableReferLevel As String
        Private myReferLevel As String

        Public Property EnableReferLevel() As String
            Get
                Return Me.myEnableReferLevel
            End Get
            Set(ByVal value As String)
                Me.myEnableReferLevel = value
            End Set
        End Property

        Public Property ReferLevel() As String
            Get
                Return Me.myReferLevel
            End Get
            Set(ByVal value As String)
                Me.myReferLevel = value
            End Set
        End Property

        ''' <summary>
        ''' The constructor starts with the level switch "On", while SetDefault sets it to "Off", so
        ''' a new object and a reset one are not equal.
        ''' </summary>
        Public Sub New()
            myEnableReferLevel = "On"
            myReferLevel = "0"
        End Sub

        Public Function Copy() As CUserReferLevelSetting
            Dim ret As New CUserReferLevelSetting
            With ret
                .EnableReferLevel = Me.EnableReferLevel
                .ReferLevel = Me.ReferLevel
            End With
            Return ret
        End Function

        Public Overloads Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean
            With objInfo
                If Me.EnableReferLevel.Equals(.EnableReferLevel) = False Then
                    Return False
                End If
                If Me.ReferLevel.Equals(.ReferLevel) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Resets the level to "0" with the switch "Off".
        ''' </summary>
        Public Sub SetDefault()
            myEnableReferLevel = "Off"
            myReferLevel = "0"
        End Sub

        <XmlIgnore()> _
        Public Property IsEnableReferLevel() As Boolean
            Get
                If myEnableReferLevel = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnableReferLevel = "On"
                Else
                    myEnableReferLevel = "Off"
                End If
            End Set
        End Property

    End Class


    ''' <summary>
    ''' Combines the level and group settings into one reference licence, and every operation is
    ''' passed on to both parts. It carries no XmlType attribute, so it uses the default type name.
    ''' </summary>
    Public Class CUserReferLicence
        Private myReferLevelSetting As CUserReferLevelSetting
        Private myReferGroupSetting As CUserReferGroupSetting

        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return myReferLevelSetting
            End Get
            Set(ByVal value As CUserReferLevelSetting)
                myReferLevelSetting = value
            End Set
        End Property

        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return myReferGroupSetting
            End Get
            Set(ByVal value As CUserReferGroupSetting)
                myReferGroupSetting = value
            End Set
        End Property

        Public Sub New()
            myReferLevelSetting = New CUserReferLevelSetting
            myReferGroupSetting = New CUserReferGroupSetting
        End Sub

        ''' <summary>
        ''' Both parts are deep-copied through their own Copy, including every group entry.
        ''' </summary>
        Public Function Copy() As CUserReferLicence
            Dim ret As New CUserReferLicence
            With ret
                .ReferLevelSetting = ReferLevelSetting.Copy
                .ReferGroupSetting = ReferGroupSetting.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Equal only when both the level setting and the group setting report equal, using their
        ''' typed Equals overloads.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicence) As Boolean
            With objInfo
                If Me.ReferLevelSetting.Equals(.ReferLevelSetting) = False Then
                    Return False
                End If
                If Me.ReferGroupSetting.Equals(.ReferGroupSetting) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Resets both parts. The group part's SetDefault appends 20 entries to whatever list it
        ''' already holds.
        ''' </summary>
        Public Sub SetDefault()
            myReferLevelSetting.SetDefault()
            myReferGroupSetting.SetDefault()
        End Sub

    End Class

    ''' <summary>
    ''' One numbered group entry with an "On"/"Off" enable switch. CUserReferGroupCollection holds
    ''' these and looks them up by ReferGroupNo.
    ''' </summary>
    <XmlType(TypeName:="ReferLicenceGroup")> _
    Public Class CUserReferLicenceGroup
        ''' <summary>
        ''' Group number kept as text and matched by exact string comparison in GetItemByIndex, so
        ''' "01" does not find "1".
        ''' </summary>
        Private myReferGroupNo As String
        Private myEnable As String

        Public Property ReferGroupNo() As String
            Get
                Return Me.myReferGroupNo
            End Get
            Set(ByVal value As String)
                Me.myReferGroupNo = value
            End Set
        End Property

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Every new entry starts as group "1" and disabled, so callers must assign distinct
        ''' numbers themselves.
        ''' </summary>
        Public Sub New()
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub

        Public Function Copy() As CUserReferLicenceGroup
            Dim ret As New CUserReferLicenceGroup
            With ret
                .ReferGroupNo = Me.ReferGroupNo
                .Enable = Me.Enable
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Both fields are compared exactly, case included. This is the overload that the
        ''' collection's Equals calls for each position.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
            With objInfo
                If Me.ReferGroupNo.Equals(.ReferGroupNo) = False Then
                    Return False
                End If
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub

        ''' <summary>
        ''' Boolean view of Enable that is kept out of XML. Only exact "Off" reads as False; the
        ''' setter writes "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

    End Class

End Namespace
