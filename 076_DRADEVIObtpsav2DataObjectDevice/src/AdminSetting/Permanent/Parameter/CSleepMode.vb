' Holds the sleep mode enable flag and value as strings for XML serialization. Copy and Equals
' duplicate and compare the two fields, while IsEnable and DispValue give a typed form and a
' display form of the stored text.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Sleep Mode
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CSleepMode
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = "False"
        ''' <summary>
        ''' value
        ''' </summary>
        ''' <remarks></remarks>
        Private myValue As String = ""

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' value
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Value() As String
            Get
                Return Me.myValue
            End Get
            Set(ByVal Value As String)
                Me.myValue = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CSleepMode</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSleepMode
            ' Strings are immutable, so assigning each field gives an independent copy.
            Dim objInfo As New CSleepMode()
            With objInfo
                .Enable = Me.Enable
                .Value = Me.Value
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSleepMode) As Boolean
            ' Compares Enable, then Value, with ordinal, case-sensitive String.Equals and stops at
            ' the first mismatch, so "false" and "False" count as different even though IsEnable
            ' reads both as False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Kept out of XML so only the Enable text is written; the getter uses VB conversion, which
        ''' throws InvalidCastException on text such as an empty string, and the setter always
        ''' writes "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = CType(value, String)
            End Set
        End Property

        Public Function DispValue() As String
            ' Empty or non-numeric text displays as "0"; numeric text such as "15" is returned
            ' unchanged.
            If Not IsNumeric(Me.myValue) Then
                Return ("0")
            End If
            Return Me.myValue.ToString()
        End Function
    End Class
End Namespace
