' Holds a device's general identity and capability values as one record that XmlSerializer can
' write under the DataObject.Device.AdminSetting.DetailInfo namespace. The record covers company
' and OEM names, product name and identifiers, market area, FLS, font and 8K/16K flags, two
' contact objects, a time object and a version collection. String fields start as empty strings
' and the nested objects are created by initializers, so a new instance has no Nothing members.
' The public constants name the string values the code defines for MarketArea and Fls, but the
' properties store whatever is assigned. Copy assigns the strings directly and calls Copy on the
' four nested members. Equals compares all sixteen values in declaration order and stops at the
' first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' デバイス基本情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

        ''' <summary>
        ''' The string fields start as empty strings rather than Nothing, so Equals can call
        ''' String.Equals on them for a freshly constructed instance without throwing.
        ''' </summary>
        Private myCompany As String = ""                                                        '販売店名
        Private myOem As String = ""                                                            'OEM元
        Private myProductName As String = ""                                                    '機種名
        Private myProductID As String = ""                                                      '製品番号
        Private mySerialNumber As String = ""                                                   '製造番号
        Private myExternalIfMode As String = ""                                                 '外部I/Fモード
        ''' <summary>
        ''' The two contact objects, the time object and the version list are created by their
        ''' initializers, so their getters return objects on a new instance.
        ''' </summary>
        Private myGeneralContact As New CGeneralContact                                         '問い合わせ先情報：一般問い合わせ先
        Private myUserContanct As New CUserContanct                                             '問い合わせ先情報：ユーザー先
        ''' <summary>
        ''' Time's type comes from the shared Common namespace and is written out in full here and
        ''' in its property.
        ''' </summary>
        Private myTime As New DRADEVIO.bt.psa.v2.DataObject.Device.Common.CCommonTime      '時刻
        Private myGreekEnable As String = ""                                                    'ギリシャ文字フォント
        Private myHebrewEnable As String = ""                                                   'ヘブライ文字フォント
        Private myMarketArea As String = ""                                                     '市場
        Private myFls As String = ""                                                            'FLS
        Private myType8K As String = ""                                                         '8K対応
        Private myType16K As String = ""                                                        '16K対応
        Private myVersionList As New CVersionCollection                                         'バージョン情報

        ''' <summary>
        ''' Values the code names for MarketArea. Nothing in this class checks an assigned value
        ''' against them, and Equals compares strings case-sensitively, so "japan" on one side and
        ''' "Japan" on the other makes the result False.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan"               '市場：Japan
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica" '市場：NorthAmerica
        Public Const MarketArea_Europe As String = "Europe"             '市場：Europe
        ''' <summary>
        ''' Values named for Fls; the Fls property accepts any other string just as readily.
        ''' </summary>
        Public Const Fls_Fls1 As String = "Fls1"                        'FLS：Fls1
        Public Const Fls_Fls2 As String = "Fls2"                        'FLS：Fls2
        Public Const Fls_Fls3 As String = "Fls3"                        'FLS：Fls3
        Public Const Fls_Fls4 As String = "Fls4"                        'FLS：Fls4
        Public Const Fls_Fls5 As String = "Fls5"                        'FLS：Fls5
        Public Const Fls_Fls6 As String = "Fls6"                        'FLS：Fls6

        ''' <summary>
        ''' 販売店名プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Company() As String
            Get
                Return myCompany
            End Get
            Set(ByVal value As String)
                myCompany = value
            End Set
        End Property

        ''' <summary>
        ''' OEM元プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Oem() As String
            Get
                Return myOem
            End Get
            Set(ByVal value As String)
                myOem = value
            End Set
        End Property

        ''' <summary>
        ''' 機種名プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProductName() As String
            Get
                Return myProductName
            End Get
            Set(ByVal value As String)
                myProductName = value
            End Set
        End Property

        ''' <summary>
        ''' 製品番号プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal value As String)
                myProductID = value
            End Set
        End Property

        ''' <summary>
        ''' 製造番号プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>・販売元の終番号 8Byte</remarks>
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal value As String)
                ' Stores the value as given; no length limit is applied here.
                mySerialNumber = value
            End Set
        End Property

        ''' <summary>
        ''' 外部I/Fモードプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExternalIfMode() As String
            Get
                Return myExternalIfMode
            End Get
            Set(ByVal value As String)
                myExternalIfMode = value
            End Set
        End Property
        ''' <summary>
        ''' GENERAL CONTACTプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GeneralContact() As CGeneralContact
            Get
                ' Returns the live contact object, so changes made through it show up in this
                ' instance and in its Equals results.
                Return myGeneralContact
            End Get
            Set(ByVal value As CGeneralContact)
                myGeneralContact = value
            End Set
        End Property
        ''' <summary>
        ''' USER CONTANCTプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserContanct() As CUserContanct
            Get
                Return myUserContanct
            End Get
            Set(ByVal value As CUserContanct)
                myUserContanct = value
            End Set
        End Property

        ''' <summary>
        ''' 機械壁掛け時刻プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Time() As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CCommonTime)
                myTime = value
            End Set
        End Property

        ''' <summary>
        ''' ギリシャ文字プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GreekEnable() As String
            Get
                Return myGreekEnable
            End Get
            Set(ByVal value As String)
                myGreekEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ヘブライ文字プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HebrewEnable() As String
            Get
                Return myHebrewEnable
            End Get
            Set(ByVal value As String)
                myHebrewEnable = value
            End Set
        End Property

        ''' <summary>
        ''' 市場プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MarketArea() As String
            Get
                Return myMarketArea
            End Get
            Set(ByVal value As String)
                ' Any string, including Nothing, is stored; a Nothing here makes Equals throw when
                ' it reaches MarketArea on this instance.
                myMarketArea = value
            End Set
        End Property

        ''' <summary>
        ''' FLSプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Fls() As String
            Get
                Return myFls
            End Get
            Set(ByVal value As String)
                myFls = value
            End Set
        End Property

        ''' <summary>
        ''' 8K対応サイズプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type8K() As String
            Get
                Return myType8K
            End Get
            Set(ByVal value As String)
                myType8K = value
            End Set
        End Property

        ''' <summary>
        ''' 16K対応サイズプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type16K() As String
            Get
                Return myType16K
            End Get
            Set(ByVal value As String)
                myType16K = value
            End Set
        End Property

        ''' <summary>
        ''' バージョン情報プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VersionList() As CVersionCollection
            Get
                Return myVersionList
            End Get
            Set(ByVal value As CVersionCollection)
                myVersionList = value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 同じ情報を持つインスタンスを戻します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceGeneralInfo
            ' The defaults this new instance creates are overwritten below, the strings by direct
            ' assignment and the nested members by their own Copy.
            Dim info As New CDeviceGeneralInfo

            With info
                ' Strings are assigned by reference; .NET strings are immutable, so sharing them
                ' cannot let one instance change the other's text.
                .Company = Me.Company                       '販売店名
                .Oem = Me.Oem                               'OEM元プロパティ
                .ProductName = Me.ProductName               '機種名プロパティ
                .ProductID = Me.ProductID                   '製品番号プロパティ
                .SerialNumber = Me.SerialNumber             '製造番号プロパティ
                .ExternalIfMode = Me.ExternalIfMode         '外部I/Fモード
                ' The contact, time and version members go through their types' own Copy methods,
                ' which decide how deep the duplication goes.
                .GeneralContact = Me.GeneralContact.Copy()  'GENERAL CONTACTプロパティ
                .UserContanct = Me.UserContanct.Copy()      'USER CONTANCTプロパティ
                .Time = Me.Time.Copy()                      '時刻プロパティ
                .GreekEnable = Me.GreekEnable               'ギリシャ文字フォントプロパティ
                .HebrewEnable = Me.HebrewEnable             'ヘブライ文字フォントプロパティ
                .MarketArea = Me.MarketArea                 '市場プロパティ
                .Fls = Me.Fls                               'FLSプロパティ
                .Type8K = Me.Type8K                       '8K対応サイズプロパティ
                .Type16K = Me.Type16K                     '16K対応サイズプロパティ
                .VersionList = Me.VersionList.Copy()        'バージョン情報プロパティ
            End With

            Return info

        End Function

        ''' <summary>
        ''' 同値性のチェックを行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            ' Checks the sixteen values in declaration order and returns False at the first
            ' difference. With Company, Oem and ProductName equal but ProductID different, four
            ' tests run and the remaining twelve are skipped.
            With Me
                ' String.Equals is ordinal and case-sensitive. A Nothing on objInfo's side only
                ' yields False, but a Nothing in this instance's field, or a Nothing objInfo,
                ' throws NullReferenceException.
                If Not .Company.Equals(objInfo.Company) Then    '販売店名
                    Return False
                ElseIf Not .Oem.Equals(objInfo.Oem) Then    'OEM元
                    Return False
                ElseIf Not .ProductName.Equals(objInfo.ProductName) Then    '機種名
                    Return False
                ElseIf Not .ProductID.Equals(objInfo.ProductID) Then '製品番号
                    Return False
                ElseIf Not .SerialNumber.Equals(objInfo.SerialNumber) Then   '製造番号
                    Return False
                ElseIf Not .ExternalIfMode.Equals(objInfo.ExternalIfMode) Then  '外部I/Fモード
                    Return False
                ElseIf Not .GeneralContact.Equals(objInfo.GeneralContact) Then '問い合わせ先情報：一般問い合わせ先
                    Return False
                ElseIf Not .UserContanct.Equals(objInfo.UserContanct) Then '問い合わせ先情報：ユーザー先
                    Return False
                ElseIf Not .Time.Equals(objInfo.Time) Then  '機械壁掛け時刻
                    Return False
                ElseIf Not .GreekEnable.Equals(objInfo.GreekEnable) Then    'ギリシャ文字フォント
                    Return False
                ElseIf Not .HebrewEnable.Equals(objInfo.HebrewEnable) Then  'ヘブライ文字フォント
                    Return False
                ElseIf Not .MarketArea.Equals(objInfo.MarketArea) Then  '市場
                    Return False
                ElseIf Not .Fls.Equals(objInfo.Fls) Then    'FLS
                    Return False
                ElseIf Not .Type8K.Equals(objInfo.Type8K) Then  '8K対応サイズ
                    Return False
                ElseIf Not .Type16K.Equals(objInfo.Type16K) Then  '16K対応サイズ
                    Return False
                ElseIf Not .VersionList.Equals(objInfo.VersionList) Then    'バージョン情報
                    Return False
                End If
            End With
            ' Reached only when every string and nested member matched.
            Return True

        End Function

    End Class

End Namespace
