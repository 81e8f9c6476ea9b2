' Wraps one security-context list that forms the single sign-on service settings, serialized under
' the XML type name SingleSignOnService. The constructor creates an empty list. Copy and Equals
' both delegate to the list's own Copy and Equals, so they need that list to be present.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="SingleSignOnService")> _
    Public Class CSingleSignOnService
        '-----------------------------------------------------------------
        'メンバー変数定義
        '-----------------------------------------------------------------
        Private mySecurityContextList As CSecurityContextList
        '-----------------------------------------------------------------
        'プロパティ
        '-----------------------------------------------------------------
        ' ''' <summary>
        ' ''' SecurityContextList
        ' ''' </summary>
        Public Property SecurityContextList() As CSecurityContextList
            Get
                Return Me.mySecurityContextList
            End Get
            Set(ByVal Value As CSecurityContextList)
                Me.mySecurityContextList = Value
            End Set
        End Property
        '-----------------------------------------------------------------
        'メソッド
        '-----------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' Starting with a new list rather than Nothing keeps Copy and Equals from throwing on
            ' a fresh instance. Assigning Nothing through the property would bring that failure
            ' back.
            Me.mySecurityContextList = New CSecurityContextList
        End Sub

        ''' <summary>
        ''' インスタンスの複製を作成します。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSingleSignOnService
            Dim dataTarget As New CSingleSignOnService()

            With dataTarget
                ' Copy calls the list's own Copy rather than assigning the same reference, so the
                ' duplicate does not point at this instance's list object.
                .SecurityContextList = Me.SecurityContextList.Copy()
            End With
            Return dataTarget
        End Function

        ''' <summary>
        ''' インスタンスを比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean
            With objInfo
                ' Equality rests entirely on CSecurityContextList.Equals. A Nothing objInfo throws
                ' when its SecurityContextList is read.
                If Not Me.SecurityContextList.Equals(.SecurityContextList) Then
                    Return False
                End If
            End With
            Return True

        End Function

    End Class
End Namespace
