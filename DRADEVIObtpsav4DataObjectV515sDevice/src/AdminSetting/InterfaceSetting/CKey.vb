' Holds one key entry of an interface setting as four strings: index, type, length and a string
' value exposed as StringInfo. CKeyList collects these entries and builds its own Copy and Equals
' on the ones here.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey


        ''' <summary>
        ''' Index and Length are kept as strings, so Equals compares their text: "1" and "01" count
        ''' as different.
        ''' </summary>
        Private myIndex As String = ""
        Private myType As String = ""
        Private myLength As String = ""
        Private myString As String = ""


        Public Property Index() As String
            Get
                Return (myIndex)
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Length() As String
            Get
                Return (myLength)
            End Get
            Set(ByVal value As String)
                myLength = value
            End Set
        End Property

        ''' <summary>
        ''' The property name differs from its field myString; XmlSerializer uses the property name
        ''' StringInfo as the element name.
        ''' </summary>
        Public Property StringInfo() As String
            Get
                Return (myString)
            End Get
            Set(ByVal value As String)
                myString = value
            End Set
        End Property

        ''' <summary>
        ''' Coping opration
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CKey

            Dim objCopyDest As New CKey
            With objCopyDest
                .Index = Me.Index
                .Type = Me.Type
                .Length = Me.Length
                .StringInfo = Me.StringInfo
            End With

            Return objCopyDest

        End Function

        ''' <summary>
        ''' compare data opration
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CKey) As Boolean

            ' objInfo must not be Nothing. CKeyList.Equals calls this overload for each position,
            ' so a mismatch in any of the four strings makes the whole lists unequal.
            With objInfo

                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If

                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                If Me.Length.Equals(.Length) = False Then
                    Return False
                End If

                If Me.StringInfo.Equals(.StringInfo) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class
End Namespace
