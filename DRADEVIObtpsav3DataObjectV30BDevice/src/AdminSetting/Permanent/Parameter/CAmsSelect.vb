Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Both fields default to "" rather than Nothing, which lets Equals call String.Equals on them
    ''' without a null check. The public parameterless constructor is what XmlSerializer needs to
    ''' rebuild the object.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAmsSelect
        'Platen
        Private myPlaten As String = ""
        ''' <summary>
        ''' This property get/set Platen setting.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Platen() As String
            Get
                Return myPlaten
            End Get
            Set(ByVal Value As String)
                myPlaten = Value
            End Set
        End Property
        'Adf
        Private myAdf As String = ""
        ''' <summary>
        ''' This property get/set Adf setting.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Adf() As String
            Get
                Return myAdf
            End Get
            Set(ByVal Value As String)
                myAdf = Value
            End Set
        End Property

        ''' <summary>
        ''' Initialization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' This method provides a solution of copy function that needs a copy of CAmsSelect without recording setting information.
        '''          It returns an instance of CAmsSelect with saving setting information.
        ''' </summary>
        ''' <returns>CAmsSelect class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAmsSelect
            Dim objInfo As New CAmsSelect
            With objInfo
                ' Strings are immutable, so assigning the references gives a copy that shares no
                ' changeable state.
                .Platen = Me.Platen
                .Adf = Me.Adf
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This function provides a solution to comparision of current instance of class CAmsSelect and its members with another instanceof class CAmsSelect.
        ''' </summary>
        ''' <param name="objInfo">CAmsSelect class</param>
        ''' <returns>Compare result 
        ''' <para>True: Same</para> 
        ''' <para>False: Not same</para></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAmsSelect) As Boolean
            ' objInfo, Platen and Adf must all be non-Nothing. Platen is compared first, then Adf,
            ' ordinal and case-sensitive, and the first difference returns False.
            With objInfo
                If Me.Platen.Equals(.Platen) = False Then
                    Return False
                ElseIf Me.Adf.Equals(.Adf) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
