' Holds the WEP settings of a wireless interface: two strings and a nested key list, kept in a
' shape XmlSerializer can write. Copy builds a new instance and hands the key list to
' CKeyList.Copy. Equals compares field by field and hands the key list to CKeyList.Equals, so both
' methods need that nested object to be set.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWep
        ''' <summary>
        ''' Both strings start as empty text rather than Nothing, which lets Equals call
        ''' String.Equals on an untouched instance; if a setter is given Nothing, that call throws.
        ''' </summary>
        Private myEnable As String = ""
        Private myUseKey As String = ""
        Private myKeyList As CKeyList = New CKeyList

        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property UseKey() As String
            Get
                Return (myUseKey)
            End Get
            Set(ByVal value As String)
                myUseKey = value
            End Set
        End Property

        Public Property KeyList() As CKeyList
            Get
                Return (myKeyList)
            End Get
            Set(ByVal value As CKeyList)
                myKeyList = value
            End Set
        End Property

        ''' <summary>
        ''' Coping opration
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWep

            Dim objCopyDest As New CWep
            With objCopyDest
                .Enable = Me.Enable
                .UseKey = Me.UseKey
                ' The key list goes through its own Copy instead of being assigned as the same
                ' reference.
                .KeyList = Me.KeyList.Copy
            End With

            Return objCopyDest

        End Function

        ''' <summary>
        ''' compare data opration
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWep) As Boolean

            ' objInfo must not be Nothing, because the first .Enable access dereferences it. This
            ' overload is chosen only when the argument is statically typed CWep; a call through
            ' an Object reference resolves to Object.Equals, and GetHashCode is left as inherited.
            With objInfo

                ' String.Equals is ordinal and case-sensitive, so "True" and "true" differ. The
                ' first mismatch returns False without checking the remaining fields.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Me.UseKey.Equals(.UseKey) = False Then
                    Return False
                End If

                If Me.KeyList.Equals(.KeyList) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class
End Namespace
