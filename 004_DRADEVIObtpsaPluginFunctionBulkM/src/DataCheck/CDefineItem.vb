' Holds the validation rules for one import field and fills them from an XML Schema element.
' SetElement reads the element's minOccurs, its type name, and the facets of its inline
' simple-type restriction into string and list properties, where an empty string means no limit.
' It also reads the length and pattern facets of one linked base type.
' CDescriptionDataInfo.setSimpleType sets the inline SchemaType and the BaseType link that
' SetElement reads, when the same schema objects reach both. Copy and Equals duplicate and compare
' rule sets; the check, error and format fields are plain storage here for other code to set and
' read.
Imports System.Collections
Imports System.Xml.Schema

Namespace DataCheck
''' <summary>
''' ファイルインポート項目の定義情報クラス
''' </summary>
''' <remarks></remarks>
Public Class CDefineItem
    ''' <summary>データ型</summary>
    Private myTypeName As String
    ''' <summary>チェック有無</summary>
    Private myItemCheck As Boolean
    ''' <summary>必須チェック</summary>
    Private myNecessary As Boolean
    ''' <summary>最小桁数チェック</summary>
    Private myMinLength As String
    ''' <summary>最大桁数チェック</summary>
    Private myMaxLength As String
    ''' <summary>数値（全体）の下限値</summary>
    Private myMin As String
    ''' <summary>数値（全体）の上限値</summary>
    Private myMax As String
    ''' <summary>有効値</summary>
    Private myEnumValue As ArrayList
    ''' <summary>書式チェック</summary>
    Private myFormatCheckPattern As String
    ''' <summary>書式</summary>
    Private myFormatPattern As ArrayList
    ''' <summary>該当エレメント情報</summary>
    Private myElement As CElement
    ''' <summary>エラー時の書式</summary>
    Private myErrorFormatPatternValue As String
    ''' <summary>エラーステータス</summary>
    Private myErrorStatus As [Fixed].ERR_STATUS
    ''' <summary>起動時エラーフラグ</summary>
    Private myIsError As Boolean

    ''' <summary>
    ''' データ型
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TypeName() As String
        Set(value As String)
            ' Holds the type name SetElement derives, e.g. "string"; it stays empty when the
            ' element's inline type is not a restriction.
            myTypeName = value
        End Set
        Get
            Return myTypeName
        End Get
    End Property

    ''' <summary>
    ''' チェック有無
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ItemCheck() As Boolean
        Set(value As Boolean)
            ' The constructor sets this to True, and SetElement never changes it.
            myItemCheck = value
        End Set
        Get
            Return myItemCheck
        End Get
    End Property

    ''' <summary>
    ''' 必須チェック
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Necessary() As Boolean
        Set(value As Boolean)
            ' SetElement sets this to False only when minOccurs is written as "0"; any other
            ' value, including an absent attribute, gives True.
            myNecessary = value
        End Set
        Get
            Return myNecessary
        End Get
    End Property

    ''' <summary>   
    ''' 最小桁数チェック
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MinLength() As String
        Set(value As String)
            ' Kept as the facet's text and not parsed; an empty string means neither the type nor
            ' its linked base had a minLength facet.
            myMinLength = value
        End Set
        Get
            Return myMinLength
        End Get
    End Property

    ''' <summary>
    ''' 最大桁数チェック
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MaxLength() As String
        Set(value As String)
            myMaxLength = value
        End Set
        Get
            Return myMaxLength
        End Get
    End Property

    ''' <summary>
    ''' 数値（全体）の下限値
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Min() As String
        Set(value As String)
            ' Filled only from minInclusive; minExclusive facets are not read, so they leave this
            ' empty.
            myMin = value
        End Set
        Get
            Return myMin
        End Get
    End Property

    ''' <summary>
    ''' 数値（全体）の上限値
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Max() As String
        Set(value As String)
            myMax = value
        End Set
        Get
            Return myMax
        End Get
    End Property

    ''' <summary>
    ''' 有効値
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EnumValue() As ArrayList
        Set(value As ArrayList)
            ' SetElement appends one entry per non-empty enumeration facet and never clears the
            ' list, so calling it twice on the same instance adds the values again.
            myEnumValue = value
        End Set
        Get
            Return myEnumValue
        End Get
    End Property

    ''' <summary>
    ''' 書式チェック
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FormatCheckPattern() As String
        Set(value As String)
            ' SetElement does not fill this; schema patterns go to FormatPattern instead.
            myFormatCheckPattern = value
        End Set
        Get
            Return myFormatCheckPattern
        End Get
    End Property

    ''' <summary>
    ''' 書式
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FormatPattern() As ArrayList
        Set(value As ArrayList)
            ' Each entry is a raw XSD pattern string as written in the schema.
            myFormatPattern = value
        End Set
        Get
            Return myFormatPattern
        End Get
    End Property

    ''' <summary>
    ''' 該当エレメント情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Element() As CElement
        Set(value As CElement)
            myElement = value
        End Set
        Get
            Return myElement
        End Get
    End Property

    ''' <summary>
    ''' エラー時の書式
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ErrorFormatPatternValue() As String
        Set(value As String)
            ' The constructor leaves this Nothing, unlike the other string fields.
            myErrorFormatPatternValue = value
        End Set
        Get
            Return myErrorFormatPatternValue
        End Get
    End Property

    ''' <summary>
    ''' エラーステータス
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ErrorStatus() As [Fixed].ERR_STATUS
        Set(value As [Fixed].ERR_STATUS)
            myErrorStatus = value
        End Set
        Get
            Return myErrorStatus
        End Get
    End Property

    ''' <summary>
    ''' 起動時エラーフラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsError() As Boolean
        Set(value As Boolean)
            ' The constructor sets this to False, and SetElement does not touch it.
            myIsError = value
        End Set
        Get
            Return myIsError
        End Get
    End Property

    ''' <summary>
    ''' CDefineItem コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Strings start empty rather than Nothing, so the instance .Equals calls in Equals work on
        ' a fresh object; ErrorFormatPatternValue stays Nothing and ErrorStatus keeps its enum
        ' default.
        Me.myIsError = False
        Me.myTypeName = ""
        Me.myItemCheck = True
        Me.myNecessary = False
        Me.myMinLength = ""
        Me.myMaxLength = ""
        Me.myMin = ""
        Me.myMax = ""
        ' Each new instance gets its own lists and CElement here; Copy then replaces them with the
        ' source's references.
        Me.myEnumValue = New ArrayList()
        Me.myFormatCheckPattern = ""
        Me.myElement = New CElement()
        Me.myFormatPattern = New ArrayList()
    End Sub

    ''' <summary>
    ''' 各値をコピーしたCDefineItemクラス返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDefineItem
        ' Assigns property by property onto a fresh instance, so the two lists and Element end up
        ' as the same objects as in the source; adding a value to one copy's EnumValue shows in
        ' the other.
        Dim objCDefineItem As CDefineItem = New CDefineItem()
        With objCDefineItem
            .TypeName = Me.TypeName
            .ItemCheck = Me.ItemCheck
            .Necessary = Me.Necessary
            .MinLength = Me.MinLength
            .MaxLength = Me.MaxLength
            .Min = Me.Min
            .Max = Me.Max
            .EnumValue = Me.EnumValue
            .FormatCheckPattern = Me.FormatCheckPattern
            .FormatPattern = Me.FormatPattern
            .Element = Me.Element
            .ErrorFormatPatternValue = Me.ErrorFormatPatternValue
            .ErrorStatus = Me.ErrorStatus
            .IsError = Me.IsError
        End With
        Return objCDefineItem
    End Function

    ''' <summary>
    ''' 各値を判断し、全て等しい場合にはTrue、等しくない場合にはFalseを返す
    ''' </summary>
    ''' <param name="objInfo">判断したいオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CDefineItem) As Boolean
        ' Returns False at the first differing property, and Element is never compared. This does
        ' not override Object.Equals, so ArrayList.Contains and other calls made through Object do
        ' not use it.
        With objInfo
            If Me.TypeName.Equals(.TypeName) = False Then
                Return False
            End If
            If Me.ItemCheck.Equals(.ItemCheck) = False Then
                Return False
            End If
            If Me.Necessary.Equals(.Necessary) = False Then
                Return False
            End If
            If Me.MinLength.Equals(.MinLength) = False Then
                Return False
            End If
            If Me.MaxLength.Equals(.MaxLength) = False Then
                Return False
            End If
            If Me.Min.Equals(.Min) = False Then
                Return False
            End If
            If Me.Max.Equals(.Max) = False Then
                Return False
            End If
            ' ArrayList does not override Equals, so this compares references. Two items whose
            ' separate lists hold the same values differ, while an item and its Copy, which share
            ' the list, are equal.
            If Me.EnumValue.Equals(.EnumValue) = False Then
                Return False
            End If
            If Me.FormatCheckPattern.Equals(.FormatCheckPattern) = False Then
                Return False
            End If
            ' The pattern lists are likewise compared by reference.
            If Me.FormatPattern.Equals(.FormatPattern) = False Then
                Return False
            End If
            ' The shared String.Equals accepts Nothing on either side, and the constructor leaves
            ' this field Nothing.
            If String.Equals(Me.ErrorFormatPatternValue, .ErrorFormatPatternValue) = False Then
                Return False
            End If
            If Me.ErrorStatus <> .ErrorStatus Then
                Return False
            End If
            If Me.IsError <> .IsError Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' 各値をセットする
    ''' </summary>
    ''' <param name="objElement">設定したいオブジェクト</param>
    ''' <remarks></remarks>
    Public Sub SetElement(ByVal objElement As CElement)
        '元のオブジェクトを設定
        Me.Element = objElement
        ' Element is replaced before this return, so a Nothing argument sets Element to Nothing
        ' and leaves every other rule as it was.
        If objElement Is Nothing = True Then
            Return
        End If

        '必須（minOccurs）
        If objElement.SchemaElement.MinOccursString = "0" Then
            'チェックボックス、スピンボタン（False or True）
            Me.Necessary = False
        Else
            'チェックボックス、スピンボタン（False or True）
            Me.Necessary = True
        End If

        Dim objFormatPattern As ArrayList = New ArrayList()
        ' When the element's type is given only by name, e.g. type="xs:string", and no simpleType
        ' has been attached, this is Nothing.
        Dim objXmlSchemaSimpleType As XmlSchemaSimpleType = objElement.SchemaElement.SchemaType
        If objXmlSchemaSimpleType Is Nothing Then
            ' Without an inline type only the type name is taken, e.g. "string" for xs:string, and
            ' the length, range, enumeration and pattern rules stay empty.
            If objElement.SchemaElement.SchemaTypeName Is Nothing = False Then
                Me.TypeName = objElement.SchemaElement.SchemaTypeName.Name
            End If
            Return

        Else
            If objXmlSchemaSimpleType.Content Is Nothing = True Then
                ' XmlSchemaSimpleTypeRestriction以外の case 
                Return
            End If
            ' Content can also be a list or union; only a restriction yields rules, and in the
            ' other cases TypeName stays empty.
            Dim objSchemaSimpleTypeRestriction As XmlSchemaSimpleTypeRestriction = TryCast(objXmlSchemaSimpleType.Content, XmlSchemaSimpleTypeRestriction)
            If objSchemaSimpleTypeRestriction Is Nothing Then
                ' XmlSchemaSimpleTypeRestriction以外の case 
                Return
            End If
            ' Example: an own maxLength of 10 with a base maxLength of 20 keeps "10", while a type
            ' with no own maxLength takes "20".
            Dim blnOwnMinLength As Boolean = False
            Dim blnOwnMaxLength As Boolean = False
            ' データ型 
            Me.TypeName = getTypeName(objSchemaSimpleTypeRestriction)

            ' XmlSchemaSimpleTypeRestriction の case (XmlSchemaSimpleTypeRestriction にあるタグの設定) 
            If (objSchemaSimpleTypeRestriction IsNot Nothing) Then
                ' Facets are read in schema order, so if minInclusive or maxInclusive appears more
                ' than once, the last non-empty one wins.
                Dim objXmlSchemaObject As XmlSchemaObjectCollection = objSchemaSimpleTypeRestriction.Facets

                If objXmlSchemaObject IsNot Nothing Then
                    Dim intCnt As Integer
                    Dim objXmlSchemaMinInclusiveFacet As XmlSchemaMinInclusiveFacet
                    Dim objXmlSchemaMaxInclusiveFacet As XmlSchemaMaxInclusiveFacet
                    Dim objXmlSchemaMinLengthFacet As XmlSchemaMinLengthFacet
                    Dim objXmlSchemaMaxLengthFacet As XmlSchemaMaxLengthFacet
                    Dim objXmlSchemaEnumerationFacet As XmlSchemaEnumerationFacet
                    Dim objXmlSchemaPatternFacet As XmlSchemaPatternFacet

                    Dim strTypeName As String

                    ' Facet kinds are told apart by their runtime type name, and kinds not listed
                    ' here, such as totalDigits or whiteSpace, are ignored.
                    For intCnt = 0 To objXmlSchemaObject.Count - 1
                        strTypeName = objXmlSchemaObject.Item(intCnt).GetType().Name
                        If strTypeName = "XmlSchemaMinInclusiveFacet" Then
                            '最小値
                            objXmlSchemaMinInclusiveFacet = objXmlSchemaObject.Item(intCnt)
                            ' Empty facet values are skipped, so an empty string still means no
                            ' limit.
                            If objXmlSchemaMinInclusiveFacet.Value <> "" Then
                                Me.Min = objXmlSchemaMinInclusiveFacet.Value
                            End If
                            '---------------------------------------------------
                        ElseIf strTypeName = "XmlSchemaMaxInclusiveFacet" Then
                            '最大値
                            objXmlSchemaMaxInclusiveFacet = objXmlSchemaObject.Item(intCnt)
                            If objXmlSchemaMaxInclusiveFacet.Value <> "" Then
                                Me.Max = objXmlSchemaMaxInclusiveFacet.Value
                            End If
                            '---------------------------------------------------
                        ElseIf strTypeName = "XmlSchemaMinLengthFacet" Then
                            '数値(小数点を含む)：全体の最小桁数
                            '文字列：最小文字数
                            objXmlSchemaMinLengthFacet = objXmlSchemaObject.Item(intCnt)
                            If objXmlSchemaMinLengthFacet.Value <> "" Then
                                Me.MinLength = objXmlSchemaMinLengthFacet.Value
                                blnOwnMinLength = True
                            End If
                            '---------------------------------------------------
                        ElseIf strTypeName = "XmlSchemaMaxLengthFacet" Then
                            '数値(小数点を含む)：全体の最大桁数
                            '文字列：最大文字数
                            objXmlSchemaMaxLengthFacet = objXmlSchemaObject.Item(intCnt)
                            If objXmlSchemaMaxLengthFacet.Value <> "" Then
                                Me.MaxLength = objXmlSchemaMaxLengthFacet.Value
                                blnOwnMaxLength = True
                            End If
                            '---------------------------------------------------
                        ElseIf strTypeName = "XmlSchemaEnumerationFacet" Then
                            objXmlSchemaEnumerationFacet = objXmlSchemaObject.Item(intCnt)
                            ' Each non-empty enumeration becomes one allowed value; enumerations
                            ' "0" and "1" give EnumValue ["0", "1"].
                            If objXmlSchemaEnumerationFacet.Value <> "" Then
                                'ListItem用
                                Me.EnumValue.Add(objXmlSchemaEnumerationFacet.Value)
                            End If
                            '----------------------------------------------------
                        ElseIf strTypeName = "XmlSchemaPatternFacet" Then
                            '書式(共通)
                            objXmlSchemaPatternFacet = objXmlSchemaObject.Item(intCnt)
                            If objXmlSchemaPatternFacet.Value <> "" Then
                                Me.FormatPattern.Add(objXmlSchemaPatternFacet.Value)
                            End If
                        End If
                    Next
                End If
            End If


            ' XmlSchemaSimpleTypeRestriction の BaseType がある case 
            If objSchemaSimpleTypeRestriction.BaseType IsNot Nothing Then
                ' BaseType is either an inline base simpleType from the schema or one linked by
                ' CDescriptionDataInfo.setSimpleType; without it this block does nothing.
                Dim objXmlSchemaSimpleTypeBase As XmlSchemaSimpleType = objSchemaSimpleTypeRestriction.BaseType
                If objXmlSchemaSimpleTypeBase IsNot Nothing Then
                    ' Only a base whose content is a restriction contributes facets.
                    Dim objSchemaSimpleTypeRestrictionBase As XmlSchemaSimpleTypeRestriction = objXmlSchemaSimpleTypeBase.Content
                    If objSchemaSimpleTypeRestrictionBase Is Nothing = False Then
                        Dim objXmlSchemaObjectBase As XmlSchemaObjectCollection = objSchemaSimpleTypeRestrictionBase.Facets
                        Dim intCnt As Integer
                        Dim objXmlSchemaMinLengthFacet As XmlSchemaMinLengthFacet
                        Dim objXmlSchemaMaxLengthFacet As XmlSchemaMaxLengthFacet
                        Dim objXmlSchemaPatternFacet As XmlSchemaPatternFacet
                        Dim strTypeName As String

                        ' Only one level of base is read, and only its length and pattern facets.
                        ' Base length facets apply only where this type has no length facet of
                        ' its own. Base patterns are appended after this
                        ' type's own patterns.
                        For intCnt = 0 To objXmlSchemaObjectBase.Count - 1
                            strTypeName = objXmlSchemaObjectBase.Item(intCnt).GetType().Name
                            If strTypeName = "XmlSchemaMinLengthFacet" Then
                                '文字列：最小文字数
                                objXmlSchemaMinLengthFacet = objXmlSchemaObjectBase.Item(intCnt)
                                If objXmlSchemaMinLengthFacet.Value <> "" AndAlso blnOwnMinLength = False Then
                                    Me.MinLength = objXmlSchemaMinLengthFacet.Value
                                End If
                                '----------------------------------------------------
                            ElseIf strTypeName = "XmlSchemaMaxLengthFacet" Then
                                '文字列：最大文字数
                                objXmlSchemaMaxLengthFacet = objXmlSchemaObjectBase.Item(intCnt)
                                If objXmlSchemaMaxLengthFacet.Value <> "" AndAlso blnOwnMaxLength = False Then
                                    Me.MaxLength = objXmlSchemaMaxLengthFacet.Value
                                End If
                                '----------------------------------------------------
                            ElseIf strTypeName = "XmlSchemaPatternFacet" Then
                                '書式(共通)
                                objXmlSchemaPatternFacet = objXmlSchemaObjectBase.Item(intCnt)
                                ' Unlike the length facets, base patterns are added even when the
                                ' type has patterns of its own, so the list can hold both.
                                If objXmlSchemaPatternFacet.Value <> "" Then
                                    Me.FormatPattern.Add(objXmlSchemaPatternFacet.Value)
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' データタイプ名取得
    ''' </summary>
    ''' <param name="objSchemaSimpleTypeRestriction">XmlSchemaSimpleTypeRestriction型</param>
    ''' <returns>データタイプ名</returns>
    ''' <remarks></remarks>
    Private Function getTypeName(ByVal objSchemaSimpleTypeRestriction As XmlSchemaSimpleTypeRestriction) As String
        ' Follows BaseType links down to a restriction whose base is given only by name and
        ' returns that name. If Code restricts a linked Base and Base restricts xs:string, the
        ' result is "string", not "Base"; without a linked BaseType it returns the direct base
        ' name.
        If objSchemaSimpleTypeRestriction.BaseType IsNot Nothing Then
            If objSchemaSimpleTypeRestriction.BaseType.Content IsNot Nothing = True Then
                Return getTypeName(objSchemaSimpleTypeRestriction.BaseType.Content)
            End If
        End If
        Return objSchemaSimpleTypeRestriction.BaseTypeName.Name
    End Function

End Class
End Namespace
