' Holds one text value for each of six named slots (Tray1 to Tray4, Lct and Hand) with a
' field-by-field copy and comparison. The values are stored, copied and compared as plain strings,
' and nothing here checks their content.
Namespace AdminSetting.Permanent.Parameter
    Public Class CEachTray

#Region "Field"

        Private myTray1 As String
        Private myTray2 As String
        Private myTray3 As String
        Private myTray4 As String
        Private myLct As String
        Private myHand As String

#End Region

#Region "Property"
        Public Property Tray1() As String
            Set(ByVal Value As String)
                myTray1 = Value
            End Set
            Get
                Return myTray1
            End Get
        End Property

        Public Property Tray2() As String
            Set(ByVal Value As String)
                myTray2 = Value
            End Set
            Get
                Return myTray2
            End Get
        End Property

        Public Property Tray3() As String
            Set(ByVal Value As String)
                myTray3 = Value
            End Set
            Get
                Return myTray3
            End Get
        End Property

        Public Property Tray4() As String
            Set(ByVal Value As String)
                myTray4 = Value
            End Set
            Get
                Return myTray4
            End Get
        End Property

        Public Property Lct() As String
            Set(ByVal Value As String)
                myLct = Value
            End Set
            Get
                Return myLct
            End Get
        End Property

        Public Property Hand() As String
            Set(ByVal Value As String)
                myHand = Value
            End Set
            Get
                Return myHand
            End Get
        End Property

#End Region

#Region "Constructor"
        Public Sub New()
            ' All six start as empty strings, so Equals can call Equals on each field of a fresh
            ' object.
            myTray1 = ""
            myTray2 = ""
            myTray3 = ""
            myTray4 = ""
            myLct = ""
            myHand = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' 自身の複製を作成する
        ''' </summary>
        Public Function Copy() As CEachTray
            ' The copy is a separate object, so changing Tray1 on it leaves the source's Tray1 as
            ' it was.
            Dim objNew As New CEachTray

            With objNew
                .Tray1 = Me.Tray1
                .Tray2 = Me.Tray2
                .Tray3 = Me.Tray3
                .Tray4 = Me.Tray4
                .Lct = Me.Lct
                .Hand = Me.Hand
            End With

            Return objNew

        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CEachTray) As Boolean
            With objInfo
                ' Fields are checked in declaration order, Tray1 first, and the first mismatch
                ' returns False. Matching is ordinal and case-sensitive, and a null objInfo throws
                ' NullReferenceException.
                If Not Me.Tray1.Equals(.Tray1) Then
                    Return False
                End If
                If Not Me.Tray2.Equals(.Tray2) Then
                    Return False
                End If
                If Not Me.Tray3.Equals(.Tray3) Then
                    Return False
                End If
                If Not Me.Tray4.Equals(.Tray4) Then
                    Return False
                End If
                If Not Me.Lct.Equals(.Lct) Then
                    Return False
                End If
                ' Hand is checked last, so two objects that differ only in Hand still compare all
                ' five other fields first.
                If Not Me.Hand.Equals(.Hand) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
