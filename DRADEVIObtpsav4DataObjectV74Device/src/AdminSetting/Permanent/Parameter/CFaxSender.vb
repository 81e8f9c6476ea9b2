Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Fax sender list plus four default sender numbers, each starting at "1".
    ''' </summary>
    <Serializable()> _
    Public Class CFaxSender
#Region "Variable"
        ''' <remarks>インスタンス化により初期化する</remarks>
        Private myFaxSenderInfoList As New CFaxSenderInfoList
        ''' <summary>
        ''' A value like this can be passed to CFaxSenderInfo.IsDefault. That method compares
        ''' numerically, so "01" matches an entry whose Index is "1".
        ''' </summary>
        Private myDefault As String = "1"
        Private myDefault2 As String = "1"
        Private myDefault3 As String = "1"
        Private myDefault4 As String = "1"
#End Region

#Region "Property"
        ''' <summary>
        ''' Each list item is written as an unqualified "FaxSenderInfo" element. The array element
        ''' takes its name from this property, so renaming the property changes the XML.
        ''' </summary>
        <XmlArray(form:=XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="FaxSenderInfo", Type:=GetType(CFaxSenderInfo), Form:=XmlSchemaForm.Unqualified)> Public Property FaxSenderInfoList() As CFaxSenderInfoList
            Get
                Return myFaxSenderInfoList
            End Get
            Set(ByVal value As CFaxSenderInfoList)
                myFaxSenderInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' The XML element is "Default" while the property is DefaultVal. Renaming the property
        ''' does not change the XML, but changing ElementName does.
        ''' </summary>
        <XmlElement(ElementName:="Default")> Public Property DefaultVal() As String
            Get
                Return myDefault
            End Get
            Set(ByVal value As String)
                myDefault = value
            End Set
        End Property


        ''' <remarks>デフォルト送信元 2台目 </remarks>
        Public Property Default2() As String
            Get
                Return myDefault2
            End Get
            Set(ByVal Value As String)
                myDefault2 = Value
            End Set
        End Property
        ''' <remarks>デフォルト送信元 3台目 </remarks>
        Public Property Default3() As String
            Get
                Return myDefault3
            End Get
            Set(ByVal Value As String)
                myDefault3 = Value
            End Set
        End Property
        ''' <remarks>デフォルト送信元 4台目 </remarks>
        Public Property Default4() As String
            Get
                Return myDefault4
            End Get
            Set(ByVal Value As String)
                myDefault4 = Value
            End Set
        End Property

#End Region

#Region "New"
        ''' <summary>
        ''' Constructorメソッド
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "COPY/Equals"
        ''' <summary>
        ''' 自身の内容をコピーした新しいインスタンスを生成する
        ''' </summary>
        Public Function Copy() As CFaxSender
            Dim objKeepCopy As New CFaxSender()

            With objKeepCopy
                .DefaultVal = Me.DefaultVal
                ' Deep copy, so editing the copy's entries leaves the original's list untouched.
                .FaxSenderInfoList = Me.FaxSenderInfoList.Copy()
                .Default2 = Me.Default2
                .Default3 = Me.Default3
                .Default4 = Me.Default4
            End With
            Return objKeepCopy
        End Function
        ''' <summary>
        ''' 値の比較を行う
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFaxSender) As Boolean
            ' objInfo must not be Nothing. The sender list is compared entry by entry in order.
            With objInfo
                If Me.DefaultVal.Equals(.DefaultVal) = False Then
                    Return False
                End If
                If Me.FaxSenderInfoList.Equals(.FaxSenderInfoList) = False Then
                    Return False
                End If
                If Me.Default2.Equals(.Default2) = False Then
                    Return False
                End If
                If Me.Default3.Equals(.Default3) = False Then
                    Return False
                End If
                If Me.Default4.Equals(.Default4) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
