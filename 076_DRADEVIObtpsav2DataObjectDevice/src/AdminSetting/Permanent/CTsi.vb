' Keeps a string enable flag, a string option and a collection of entries for XML serialization.
' Copy and Equals handle the same three members: the collection goes through its own Copy and
' Equals, and the strings are treated as immutable values.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CTsi
#Region "メンバー"
        ''' <summary>
        ''' Starts as the string "False"; this class has no Boolean view, so the value stays as
        ''' text.
        ''' </summary>
        Private myEnable As String = "False"
        Private myNotExistSpecifiedBox As String = ""
        Private myTsiList As New CTsiCollection
#End Region

#Region "プロパティ"
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        Public Property NotExistSpecifiedBox() As String
            Set(ByVal value As String)
                myNotExistSpecifiedBox = value
            End Set
            Get
                Return myNotExistSpecifiedBox
            End Get
        End Property

        ''' <summary>
        ''' Copy and Equals call into this collection without checking it, so setting it to Nothing
        ''' makes both throw NullReferenceException.
        ''' </summary>
        Public Property TsiList() As CTsiCollection
            Set(ByVal value As CTsiCollection)
                myTsiList = value
            End Set
            Get
                Return myTsiList
            End Get
        End Property

#End Region

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "コピー関数"
        Public Function Copy() As CTsi
            Dim ret As New CTsi
            With ret
                .Enable = Enable
                .NotExistSpecifiedBox = NotExistSpecifiedBox
                .TsiList = TsiList.Copy
            End With
            Return ret
        End Function
#End Region

#Region "一致検査関数"
        ''' <summary>
        ''' 一致検査
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTsi) As Boolean
            ' Strings compare ordinally, so an Enable of "false" differs from "False".
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then
                    Return False
                End If
                If Not TsiList.Equals(.TsiList) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
