Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
    <XmlType(Namespace:="DataObject.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo

#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Copy "
        ''' <summary>
        ''' Both members are immutable strings, so assigning them is enough for an independent copy.
        ''' </summary>
        Public Function Copy() As CTotalCounterInfo
            Dim objInfo As New CTotalCounterInfo
            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objInfo
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' objInfo must not be Nothing, and neither of this instance's members may be Nothing. The
        ''' comparison is ordinal and case-sensitive, and Type is checked before Count.
        ''' </summary>
        Public Overloads Function Equals( _
                ByVal objInfo As CTotalCounterInfo) As Boolean

            With objInfo
                ' Type
                If (Not (Me.Type.Equals(.Type))) Then
                    Return False
                End If
                ' Count
                If (Not (Me.Count.Equals(.Count))) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region " Field "

        Private myType As String = ""
        Private myCount As String = ""
#End Region

#Region " Property "
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>
        ''' Parsed to Long only by the list's GetByType. Non-numeric text such as "" throws there.
        ''' </summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property
#End Region

    End Class
End Namespace
