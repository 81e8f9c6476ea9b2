' Groups the middle-server settings (a language string, a list of server controls and screen
' information) into one object that is copied and compared as a unit. Copy duplicates the list and
' the screen information through their own Copy methods. Equals checks the three parts in order
' and stops at the first difference.
Imports System
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.Parameter

Namespace UserAuth
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth")> _
Public Class CMiddleServerInf

    'Property
    Private myLanguage As String = ""
    Public Property Language() As String
        Get
            Return (myLanguage)
        End Get
        Set(ByVal Value As String)
            myLanguage = Value
        End Set
    End Property

    Private myMiddleServerList As CMiddleServerList = New CMiddleServerList
    Public Property MiddleServerList() As CMiddleServerList
        Get
            Return (myMiddleServerList)
        End Get
        Set(ByVal Value As CMiddleServerList)
            myMiddleServerList = Value
        End Set
    End Property

    Private myScreenInf As CScreenInf = New CScreenInf
    Public Property ScreenInf() As CScreenInf
        Get
            Return (myScreenInf)
        End Get
        Set(ByVal Value As CScreenInf)
            myScreenInf = Value
        End Set
    End Property


    Public Function Copy() As CMiddleServerInf
        Dim [myClass] As CMiddleServerInf = New CMiddleServerInf

        With [myClass]
            .Language = Me.Language
            .MiddleServerList = Me.MiddleServerList.Copy()
            .ScreenInf = Me.ScreenInf.Copy()
        End With

        Copy = [myClass]
    End Function

    '自身というか呼び出し元と、objInfoを比較する
    Public Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
        With objInfo
            ' String.Equals is ordinal and case-sensitive; a Nothing objInfo, or a Language set to
            ' Nothing on this instance, throws here instead of returning False.
            If (Me.Language.Equals(.Language) = False) Then
                Return (False)
            ElseIf (Me.MiddleServerList.Equals(.MiddleServerList) = False) Then
                Return (False)
            ElseIf (Me.ScreenInf.Equals(.ScreenInf) = False) Then
                Return (False)
            Else
            End If
        End With

        Equals = True

    End Function
End Class
End Namespace
