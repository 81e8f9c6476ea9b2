' Holds small constraint values for device data: a target value wrapper, a typed list of those
' wrappers, a Long minimum and maximum pair, and an integer major and minor version, all placed in
' the DataObjectV52.Device.Constraints XML namespace for XmlSerializer. Each type works the same
' way: the parameterless constructor fills defaults, Copy builds a new instance member by member,
' and a typed Equals compares members in order and returns False at the first difference.
' CValueList builds on CValueInf by calling its Copy and Equals on every element, so list copies
' and comparisons reach into each entry.
Imports System.Xml.Serialization

Namespace Constraints

#Region " CValueInf "
    <XmlType(Namespace:="DataObjectV52.Device.Constraints")> _
    Public Class CValueInf

#Region " Declaration "
        ''' <summary>
        ''' Set to a new CTargetValue by the constructor, so Copy and Equals can call into it on a
        ''' freshly built instance.
        ''' </summary>
        Private myTargetValue As CTargetValue
#End Region

#Region " Property "
        Public Property TargetValue() As CTargetValue
            Get
                Return myTargetValue
            End Get
            Set(ByVal value As CTargetValue)
                myTargetValue = value
            End Set
        End Property
#End Region

        Public Sub New()
            myTargetValue = New CTargetValue()
        End Sub

        '================================================
        ' Copy
        '================================================
        Public Function Copy() As CValueInf
            Dim tgtInfo As New CValueInf()

            With tgtInfo
                ' Replaces the new instance's default target value with the result of
                ' CTargetValue.Copy instead of assigning this instance's object directly.
                .TargetValue = Me.TargetValue.Copy()
            End With

            Return tgtInfo
        End Function

        '================================================
        ' ªÃŞ¼Şª¯ÄÇ˜‚ª“¯‚¶‚©”»’ètrueA‚¿‚ª‚¤ê‡false
        '================================================
        Public Function Equals(ByVal objInfo As CValueInf) As Boolean
            With objInfo
                ' Equality rests entirely on CTargetValue.Equals, because the wrapper has no other
                ' state.
                If Me.TargetValue.Equals(.TargetValue) = False Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

#Region " CValueList "
    ''' <summary>
    ''' Typed wrapper over CollectionBase: every member forwards to the inner List and casts to
    ''' CValueInf on read.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV52.Device.Constraints")> _
    Public Class CValueList
        Inherits CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        Public Default Property Item(ByVal index As Integer) As CValueInf
            Get
                Return CType(List.Item(index), CValueInf)
            End Get
            Set(ByVal pObj As CValueInf)
                List.Item(index) = pObj
            End Set
        End Property

        Public Function Add(ByVal value As CValueInf) As Integer
            ' Returns the zero-based index of the appended item, for example 2 when the list
            ' already held two entries.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through Object.Equals(Object), which the typed
        ''' Equals(CValueInf) does not override, so they match by reference and will not find a
        ''' separate copy that is equal by value.
        ''' </summary>
        Public Function IndexOf(ByVal value As CValueInf) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CValueInf)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CValueInf) As Boolean
            Return List.Contains(value)
        End Function

        '================================================
        ' Copy
        '================================================
        Public Function Copy() As CValueList
            ' Copies element by element, so the new list holds new CValueInf objects in the same
            ' order.
            Dim cpyList As New CValueList()

            For i As Integer = 0 To Me.Count - 1
                cpyList.Add(Me.Item(i).Copy())
            Next

            Return cpyList
        End Function

        '================================================
        ' ªÃŞ¼Şª¯ÄÇ˜‚ª“¯‚¶‚©”»’ètrueA‚¿‚ª‚¤ê‡false
        '================================================
        Public Function Equals(ByVal objInfo As CValueList) As Boolean
            ' A Nothing argument yields False before any element is read.
            If objInfo Is Nothing = True Then Return False

            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Compares position by position through the argument's element's Equals, so [A, B]
                ' and [B, A] are unequal even though both hold the same entries.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True
        End Function
    End Class
#End Region

#Region " CValueMinMax "
    ''' <summary>
    ''' The setters store any Long as given, so Min greater than Max is accepted.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV52.Device.Constraints")> _
    Public Class CValueMinMax

#Region " Declaration "
        Private myMin As Long
        Private myMax As Long
#End Region

#Region " Property "
        Public Property Min() As Long
            Get
                Return myMin
            End Get
            Set(ByVal value As Long)
                myMin = value
            End Set
        End Property

        Public Property Max() As Long
            Get
                Return myMax
            End Get
            Set(ByVal value As Long)
                myMax = value
            End Set
        End Property
#End Region

        Public Sub New()
            myMin = 0
            myMax = 0
        End Sub

        '================================================
        ' Copy
        '================================================
        Public Function Copy() As CValueMinMax
            Dim tgtInfo As New CValueMinMax()

            With tgtInfo
                .Min = Me.Min
                .Max = Me.Max
            End With

            Return tgtInfo
        End Function

        '================================================
        ' ªÃŞ¼Şª¯ÄÇ˜‚ª“¯‚¶‚©”»’ètrueA‚¿‚ª‚¤ê‡false
        '================================================
        Public Function Equals(ByVal objInfo As CValueMinMax) As Boolean
            With objInfo
                ' Long.Equals compares by value: Min 0 and Max 100 against Min 0 and Max 99 passes
                ' the Min check and returns False at Max.
                If Me.Min.Equals(.Min) = False Then Return False
                If Me.Max.Equals(.Max) = False Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

#Region " CXmlVersion "
    <XmlType(Namespace:="DataObjectV52.Device.Constraints")> _
    Public Class CXmlVersion

#Region " Declaration "
        Private myMajor As Integer
        Private myMinor As Integer
#End Region

#Region " Property "
        Public Property Major() As Integer
            Get
                Return myMajor
            End Get
            Set(ByVal value As Integer)
                myMajor = value
            End Set
        End Property

        Public Property Minor() As Integer
            Get
                Return myMinor
            End Get
            Set(ByVal value As Integer)
                myMinor = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' A new instance reads as version 0.0 until both parts are set.
        ''' </summary>
        Public Sub New()
            myMajor = 0
            myMinor = 0
        End Sub

        '================================================
        ' Copy
        '================================================
        Public Function Copy() As CXmlVersion
            Dim tgtInfo As New CXmlVersion()

            With tgtInfo
                .Major = Me.Major
                .Minor = Me.Minor
            End With

            Return tgtInfo
        End Function

        '================================================
        ' ªÃŞ¼Şª¯ÄÇ˜‚ª“¯‚¶‚©”»’ètrueA‚¿‚ª‚¤ê‡false
        '================================================
        Public Function Equals(ByVal objInfo As CXmlVersion) As Boolean
            With objInfo
                ' Both parts must match: 5.2 against 5.3 passes Major and fails at Minor, and 5.2
                ' against 6.2 fails at Major.
                If Me.Major.Equals(.Major) = False Then Return False
                If Me.Minor.Equals(.Minor) = False Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

End Namespace
