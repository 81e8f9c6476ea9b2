' Holds one entry of seven string settings, including an Index, a Destination, several number
' fields and an Email, as an XML-serializable data object. Public constants give four Destination
' texts, but the Destination setter stores any string. Copy and the Equals overload both cover all
' seven fields, so a field added later has to go into both.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
'--------------------------------------------------------------------------------------------------------------------
' Class Outline:10.49.	システム設定 (Parameter)
'--------------------------------------------------------------------------------------------------------------------
''' <summary>
''' 10.49.	システム設定
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
Public Class CTsiSetting

#Region "変数 Property"
    ''' <summary>
    ''' All seven fields start as empty text, not Nothing, so Equals can run on a freshly built
    ''' instance.
    ''' </summary>
    Private myIndex As String = ""
    Private myDestination As String = ""
    Private myTsiInfo As String = ""
    Private myBoxNo As String = ""
    Private myEmail As String = ""
    Private myAbbrNo As String = ""
    Private myGroupAbbrNo As String = ""
#End Region

#Region "定数定義"
    ''' <summary>
    ''' Nothing in this class compares Destination against these values, so any other text is stored
    ''' and serialized as given.
    ''' </summary>
    Public Const Destination_None As String = "None"
    Public Const Destination_Box As String = "Box"
    Public Const Destination_Abbr As String = "Abbr"
    Public Const Destination_GroupAbbr As String = "GroupAbbr"
#End Region


#Region "Property"

    ''' <summary>Index Property</summary>
    ''' <value>Indexにセットする値</value>
    ''' <returns>Indexプロパティの値</returns>
    Public Property Index() As [String]
        Get
            ' Index is held as text, so "2" and "02" are different values to Equals and are not
            ' ordered as numbers.
            Return myIndex
        End Get
        Set(ByVal value As [String])
            myIndex = value
        End Set
    End Property

    ''' <summary>Destination Property</summary>
    ''' <value>Destinationにセットする値</value>
    ''' <returns>Destinationプロパティの値</returns>
    Public Property Destination() As [String]
        Get
            Return myDestination
        End Get
        Set(ByVal value As [String])
            myDestination = value
        End Set
    End Property


    ''' <summary>TsiInfo Property</summary>
    ''' <value>TsiInfoにセットする値</value>
    ''' <returns>TsiInfoプロパティの値</returns>
    Public Property TsiInfo() As [String]
        Get
            Return myTsiInfo
        End Get
        Set(ByVal value As [String])
            myTsiInfo = value
        End Set
    End Property


    ''' <summary>BoxNo Property</summary>
    ''' <value>BoxNoにセットする値</value>
    ''' <returns>BoxNoプロパティの値</returns>
    Public Property BoxNo() As [String]
        Get
            Return myBoxNo
        End Get
        Set(ByVal value As [String])
            myBoxNo = value
        End Set
    End Property

    ''' <summary>Email Property</summary>
    ''' <value>Emailにセットする値</value>
    ''' <returns>Emailプロパティの値</returns>
    Public Property Email() As [String]
        Get
            Return myEmail
        End Get
        Set(ByVal value As [String])
            myEmail = value
        End Set
    End Property

    ''' <summary>AbbrNo Property</summary>
    ''' <value>AbbrNoにセットする値</value>
    ''' <returns>AbbrNoプロパティの値</returns>
    Public Property AbbrNo() As [String]
        Get
            Return myAbbrNo
        End Get
        Set(ByVal value As [String])
            myAbbrNo = value
        End Set
    End Property

    ''' <summary>GroupAbbrNo Property</summary>
    ''' <value>GroupAbbrNoにセットする値</value>
    ''' <returns>GroupAbbrNoプロパティの値</returns>
    Public Property GroupAbbrNo() As [String]
        Get
            Return myGroupAbbrNo
        End Get
        Set(ByVal value As [String])
            myGroupAbbrNo = value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns>複製情報</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTsiSetting
        ' The clone is built through the public setters in declaration order. Every field is a
        ' string, so copying the references gives an independent object.
        Dim copyInfo As New CTsiSetting
        With copyInfo
            .Index = Index
            .Destination = Destination
            .TsiInfo = TsiInfo
            .BoxNo = BoxNo
            .Email = Email
            .AbbrNo = AbbrNo
            .GroupAbbrNo = GroupAbbrNo
        End With
        Return copyInfo
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <returns>true:一致 false:不一致</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CTsiSetting) As Boolean
        ' objInfo must not be Nothing, because the With block reads its members directly.
        With objInfo
            ' Fields are compared in declaration order, ordinally and case-sensitively, and the
            ' method returns at the first mismatch. An Email that differs only in letter case
            ' makes the entries unequal.
            If Not (Index.Equals(.Index)) Then
                Return False
            End If
            ' Destination "Box" against "box" returns False here, because the values are compared
            ' as exact text.
            If Not (Destination.Equals(.Destination)) Then
                Return False
            End If
            If Not (TsiInfo.Equals(.TsiInfo)) Then
                Return False
            End If
            If Not (BoxNo.Equals(.BoxNo)) Then
                Return False
            End If
            If Not (Email.Equals(.Email)) Then
                Return False
            End If
            If Not (AbbrNo.Equals(.AbbrNo)) Then
                Return False
            End If
            If Not (GroupAbbrNo.Equals(.GroupAbbrNo)) Then
                Return False
            End If
            Return True
        End With
    End Function

#End Region

End Class

End Namespace
