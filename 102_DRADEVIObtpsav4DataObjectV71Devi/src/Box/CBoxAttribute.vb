' Holds a box's category, type and attribute as three strings, with named string constants for the
' known types and attributes. The constructor sets Category to "Functional", BoxType to "User" and
' Attribute to "Public". Copy builds a fresh object and overwrites those defaults with this
' object's values. Equals compares the three strings in the same order and stops at the first
' mismatch.
Namespace Box

    ''' <summary>
    ''' Boxアトリビュートの設定を保持するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Box")> _
    Public Class CBoxAttribute

#Region " Constants "

        ''' <summary>
        ''' Boxアトリビュート： Private
        ''' </summary>
        Public Const Attribute_Private As String = "Private"

        ''' <summary>
        ''' Boxアトリビュート： Public
        ''' </summary>
        Public Const Attribute_Public As String = "Public"

        ''' <summary>
        ''' Boxアトリビュート： PrivateAndPublic
        ''' </summary>
        Public Const Attribute_PrivateAndPublic As String = "PrivateAndPublic"

        ''' <summary>
        ''' Boxアトリビュート： AllAttribute
        ''' </summary>
        Public Const Attribute_AllAttribute As String = "AllAttribute"

        ''' <summary>
        ''' Boxアトリビュート： Group
        ''' </summary>
        Public Const Attribute_Group As String = "Group"

        ''' <summary>
        ''' Boxアトリビュート： GroupAndPublic
        ''' </summary>
        Public Const Attribute_GroupAndPublic As String = "GroupAndPublic"

        ''' <summary>
        ''' Boxアトリビュート： GroupAndPrivate
        ''' </summary>
        Public Const Attribute_GroupAndPrivate As String = "GroupAndPrivate"

        ''' <summary>
        ''' Boxタイプ： User
        ''' </summary>
        Public Const BoxType_User As String = "User"

        ''' <summary>
        ''' Boxタイプ： Relay
        ''' </summary>
        Public Const BoxType_Relay As String = "Relay"

        ''' <summary>
        ''' Boxタイプ： BulletinBoard(8.0 Public領域)
        ''' </summary>
        Public Const BoxType_BulletinBoard As String = "BulletinBoard"

#End Region

#Region " Public Property "

        ''' <summary>
        ''' カテゴリー
        ''' </summary>
        Private myCategory As String
        Public Property Category() As String
            Get
                ' Category defaults to "Functional". No constants are defined for it, so it is
                ' free text.
                Return myCategory
            End Get

            Set(ByVal value As String)
                myCategory = value
            End Set
        End Property

        ''' <summary>
        ''' Boxタイプ
        ''' </summary>
        Private myBoxType As String
        ''' <summary>
        ''' Any string is accepted, because the BoxType_ constants are not enforced. A misspelt type
        ''' is stored and shows up only as an Equals mismatch.
        ''' </summary>
        Public Property BoxType() As String
            Get
                Return myBoxType
            End Get

            Set(ByVal value As String)
                myBoxType = value
            End Set
        End Property

        ''' <summary>
        ''' Boxアトリビュート
        ''' </summary>
        Private myAttribute As String
        ''' <summary>
        ''' Like BoxType, this stores any text; none of the Attribute_ constants is checked here.
        ''' </summary>
        Public Property Attribute() As String
            Get
                Return myAttribute
            End Get

            Set(ByVal value As String)
                myAttribute = value
            End Set
        End Property

#End Region

#Region " Constructors "

        ''' <summary>
        ''' コンストラクタです.
        ''' </summary>
        ''' -----------------------------------------------------------

        Public Sub New()
            ' Defaults are set through the properties and make every field non-Nothing. Equals
            ' needs this because it calls String.Equals on this object's fields.
            Category = "Functional"
            BoxType = BoxType_User
            Attribute = Attribute_Public
        End Sub
#End Region
#Region " Public Method "

        ''' <summary>
        ''' この関数は オブジェクトの複製を取ります.
        ''' </summary>
        ''' <returns>CBoxAttributeオブジェクト</returns>
        Public Function Copy() As CBoxAttribute
            ' The three assignments below immediately replace the constructor's defaults.
            Dim objNewObject As New CBoxAttribute

            objNewObject.Category = Category
            objNewObject.BoxType = BoxType
            objNewObject.Attribute = Attribute

            Return objNewObject
        End Function

        ''' <summary>
        ''' この関数は オブジェクトが一致するか調べます.
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：一致，False：不一致</returns>
        Public Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, so "public" does not equal
                ' Attribute_Public. The argument must not be Nothing.
                If Not Category.Equals(.Category) Then
                    Return False
                End If

                If Not BoxType.Equals(.BoxType) Then
                    Return False
                End If

                ' Attribute is compared last; a mismatch in Category or BoxType has already
                ' returned False.
                If Not Attribute.Equals(.Attribute) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region


    End Class

End Namespace
