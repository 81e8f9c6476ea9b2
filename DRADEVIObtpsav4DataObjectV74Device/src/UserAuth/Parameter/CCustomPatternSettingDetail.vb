' Holds one custom pattern entry: an on/off flag kept as text, a name, a function type string and
' a list of pattern rows, each exposed as a read/write property. Copy builds an independent
' instance and duplicates the pattern list row by row through CPatternList.Copy. Equals compares
' the four values field by field, so a caller can edit a copy and then compare it with the
' original to see whether anything changed. IsEnable is a Boolean view over the same text field
' that Enable uses, and it is left out of XML so only the text form is serialized.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' Class Name:　CCustomPatternSettingDetail
    ''' </summary>
    ''' <remarks>
    ''' Job:Class of CustomPatternSettingDetail<br/>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------------
    Public Class CCustomPatternSettingDetail
        ''' <summary>
        ''' This is the only text IsEnable treats as enabled, and the match is case-sensitive, so
        ''' "on" or "ON" reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>Enable</summary>
        Private myEnable As String = COMMON_OFF

        ''' <summary>Name</summary>
        Private myName As String = String.Empty

        ''' <summary>FunctionType</summary>
        Private myFunction As String = ""
        ''' <summary>PatternList</summary>
        Private myPatternList As CPatternList = New CPatternList

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>Name</summary>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        ''' <summary>PatternList</summary>
        Public Property PatternList() As CPatternList
            Get
                Return Me.myPatternList
            End Get
            Set(ByVal value As CPatternList)
                ' The setter does not check for Nothing, and a Nothing list makes Copy and Equals
                ' throw when they reach it.
                Me.myPatternList = value
            End Set
        End Property

        Public Property FunctionType() As String
            Get
                Return myFunction
            End Get
            Set(ByVal value As String)
                myFunction = value
            End Set
        End Property

        ''' <summary>
        ''' Make a copy
        ''' </summary>
        ''' <returns>Copied Object</returns>
        Public Function Copy() As CCustomPatternSettingDetail
            Dim dst As New CCustomPatternSettingDetail
            With dst
                .Enable = Me.Enable
                .Name = Me.Name
                .FunctionType = Me.FunctionType
                ' The copy gets its own list holding its own row objects, so editing the copy
                ' leaves this entry unchanged; the string fields can be shared because strings are
                ' immutable.
                .PatternList = Me.PatternList.Copy

            End With
            Return dst
        End Function

        ''' <summary>
        ''' Compare Objects
        ''' </summary>
        ''' <param name="objInfo">Object for compare</param>
        ''' <returns>True:Consistency False:Inconsistency.</returns>
        Public Function Equals(ByVal objInfo As CCustomPatternSettingDetail) As Boolean
            ' objInfo must not be Nothing. Strings compare ordinally, checking stops at the first
            ' difference, and the list is compared row by row in order.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.FunctionType.Equals(.FunctionType) = False Then
                    Return False
                End If
                If Me.PatternList.Equals(.PatternList) = False Then
                    Return False
                End If
            End With
            Return True

        End Function

        ''' <summary>IsEnable </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If Me.myEnable = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' True writes "On" and False writes "Off", so after any set Enable holds one of
                ' the two constants, even if it held other text before.
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
