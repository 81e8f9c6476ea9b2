' Holds the OpenAPI application list and the application group list. The constructor creates both
' lists and seeds the application list with one default entry. Copy then replaces both lists of
' its new instance with copies of this instance's lists, so that seeded entry does not survive in
' the copy. Equals compares the application list first and the group list second.
Imports System
Imports System.Collections.Generic


Namespace AdminSetting.Permanent

    ''' <summary>OpenAPI Application Setting</summary>
    Public Class COpenapiAppSetting

#Region "Member Variable"
        ''' <summary>
        ''' Neither field has an initializer, so both stay Nothing until the constructor runs; the
        ''' only constructor here sets both.
        ''' </summary>
        Private myOpenapiAppList As COpenapiAppList
        Private myOpenapiAppGroupList As COpenapiAppGroupList
#End Region

#Region "Property"
        ''' <summary>OpenAPI Application List</summary>
        Public Property OpenapiAppList() As COpenapiAppList
            Get
                Return myOpenapiAppList
            End Get
            Set(ByVal Value As COpenapiAppList)
                myOpenapiAppList = Value
            End Set
        End Property

        ''' <summary>OpenAPI Application Group List</summary>
        Public Property OpenapiAppGroupList() As COpenapiAppGroupList
            Get
                Return myOpenapiAppGroupList
            End Get
            Set(ByVal Value As COpenapiAppGroupList)
                myOpenapiAppGroupList = Value
            End Set
        End Property
#End Region

#Region "Method"

        ''' <summary>Constructor</summary>
        Public Sub New()
            MyBase.New()
            Me.OpenapiAppList = New COpenapiAppList()

            '[OpenAPI Setiing] - [OpenAPI Application Setting] -[NewInstend]ボタンを押すと作成されるLine
            Dim DataSrc As New Device.AdminSetting.Permanent.Parameter.COpenapiApp()
            ' Because of this line, a new instance never starts with an empty application list: it
            ' holds exactly one default COpenapiApp.
            Me.OpenapiAppList.Add(DataSrc)

            Me.OpenapiAppGroupList = New COpenapiAppGroupList()
        End Sub

        ''' <summary>コピー</summary>
        Public Overloads Function Copy() As COpenapiAppSetting
            Dim objInfo As New COpenapiAppSetting()
            With objInfo
                ' Overwrites the seeded list built by the constructor, so the copy's entries come
                ' only from this instance's list.
                .OpenapiAppList = Me.OpenapiAppList.Copy()
                .OpenapiAppGroupList = Me.OpenapiAppGroupList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>比較</summary>
        Public Overloads Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean
            With objInfo
                ' Delegates to the list types' Equals. Both lists on this instance must be set,
                ' since their methods are called directly.
                If Me.OpenapiAppList.Equals(.OpenapiAppList) = False Then Return False
                If Me.OpenapiAppGroupList.Equals(.OpenapiAppGroupList) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
