' One mode counter entry: a type name and a count, both strings. Copy and Equals handle the two
' members in the same order, and entries of this kind fill CModeCounterInfoList.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
    <XmlType(Namespace:="DataObject.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo

#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Copy "
        ''' <summary>
        ''' Strings are immutable, so assigning them is enough to make a copy that cannot change
        ''' with the original.
        ''' </summary>
        Public Function Copy() As CModeCounterInfo
            Dim objInfo As New CModeCounterInfo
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
        ''' comparisons are ordinal and case-sensitive, so "10" and "010" differ.
        ''' </summary>
        Public Overloads Function Equals( _
                ByVal objInfo As CModeCounterInfo) As Boolean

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

        ''' <summary>
        ''' These empty-string defaults keep Equals working on an instance whose properties were
        ''' never set.
        ''' </summary>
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
