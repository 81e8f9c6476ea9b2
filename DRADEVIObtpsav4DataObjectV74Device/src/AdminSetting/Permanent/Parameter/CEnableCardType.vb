' Holds one enabled card type as a pair of strings, the card type text and an extra card type
' name, with a copy and a field-by-field comparison. The public constants list texts that callers
' can store in CardType: fifteen fixed names, followed by ExtraCardType_100 through
' ExtraCardType_255. The class never checks CardType against these constants, so any string is
' kept unchanged. The constructor sets both fields to empty strings, which lets Copy and Equals
' run on a fresh instance without meeting Nothing.
Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Only the XML namespace is set, so the serialized type name stays CEnableCardType. Changing
    ''' this namespace changes how existing XML must be qualified to deserialize.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CEnableCardType
        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor. Starting both strings empty
        ''' rather than Nothing keeps the Equals calls on Me from throwing for new objects.
        ''' </summary>
        Public Sub New()
            myCardType = ""
            myExtraCardTypeName = ""
        End Sub

        ''' <summary>
        ''' Both properties are immutable strings, so the copy shares no changeable state with the
        ''' source and can be edited independently.
        ''' </summary>
        Public Function Copy() As CEnableCardType
            Dim copyValue As New CEnableCardType
            With copyValue
                .CardType = Me.CardType
                .ExtraCardTypeName = Me.ExtraCardTypeName
            End With
            Return copyValue
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, since With dereferences it at once. The comparison is
        ''' ordinal and case-sensitive, so "Felica" and "felica" count as different types.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEnableCardType) As Boolean
            With objInfo
                ' Returns at the first mismatch, so ExtraCardTypeName is read only when the card
                ' types agree. A CardType of Nothing on this instance throws
                ' NullReferenceException here, while Nothing on objInfo simply compares unequal.
                If Not Me.CardType.Equals(.CardType) Then Return False
                ' Also ordinal and case-sensitive. An empty name equals another empty name but not
                ' Nothing.
                If Not Me.ExtraCardTypeName.Equals(.ExtraCardTypeName) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Backing field with no validation. It may hold one of the constants below, any other
        ''' text, or Nothing if a caller assigns it.
        ''' </summary>
        Private myCardType As String
        ''' <summary>
        ''' Const values are copied into calling assemblies at compile time. Editing any of these
        ''' texts therefore needs every caller rebuilt, and XML already written keeps the old text.
        ''' </summary>
        Public Const CardType_Felica As String = "Felica"
        ''' <summary>
        ''' The stored text is "Mifare". Comparisons and serialized XML use the value, so code
        ''' testing against CardType_TypeA matches "Mifare".
        ''' </summary>
        Public Const CardType_TypeA As String = "Mifare"
        Public Const CardType_Hid As String = "Hid"
        Public Const CardType_MifarePid As String = "MifarePid"
        Public Const CardType_LegicPid As String = "LegicPid"
        Public Const CardType_Ssfc As String = "Ssfc"
        Public Const CardType_FcfGeneral As String = "FcfGeneral"
        Public Const CardType_FcfCampus As String = "FcfCampus"
        Public Const CardType_HidIClass As String = "HidIClass"
        Public Const CardType_TouchCardCac As String = "TouchCardCac"
        Public Const CardType_TouchCardPiv As String = "TouchCardPiv"
        ''' <summary>
        ''' FelicaNec and FelicaPrivate are separate strings from Felica. Under ordinal Equals none
        ''' of them matches another, so a shared prefix carries no grouping here.
        ''' </summary>
        Public Const CardType_FelicaNec As String = "FelicaNec"
        Public Const CardType_FelicaPrivate As String = "FelicaPrivate"
        ''' <summary>
        ''' Stored and compared like every other constant; the class gives it no special handling.
        ''' </summary>
        Public Const CardType_Multiple As String = "Multiple"
        ''' <summary>
        ''' Last of the fifteen fixed names; the numbered texts start right after it.
        ''' </summary>
        Public Const CardType_Android As String = "Android"
        ''' <summary>
        ''' First of 156 numbered constants, covering 100 through 255. Each value is ExtraCardType_
        ''' followed by the same number as in the constant name, so CardType_ExtraCardType_100 holds
        ''' "ExtraCardType_100".
        ''' </summary>
        Public Const CardType_ExtraCardType_100 As String = "ExtraCardType_100"
        Public Const CardType_ExtraCardType_101 As String = "ExtraCardType_101"
        Public Const CardType_ExtraCardType_102 As String = "ExtraCardType_102"
        Public Const CardType_ExtraCardType_103 As String = "ExtraCardType_103"
        Public Const CardType_ExtraCardType_104 As String = "ExtraCardType_104"
        Public Const CardType_ExtraCardType_105 As String = "ExtraCardType_105"
        Public Const CardType_ExtraCardType_106 As String = "ExtraCardType_106"
        Public Const CardType_ExtraCardType_107 As String = "ExtraCardType_107"
        Public Const CardType_ExtraCardType_108 As String = "ExtraCardType_108"
        Public Const CardType_ExtraCardType_109 As String = "ExtraCardType_109"
        Public Const CardType_ExtraCardType_110 As String = "ExtraCardType_110"
        Public Const CardType_ExtraCardType_111 As String = "ExtraCardType_111"
        Public Const CardType_ExtraCardType_112 As String = "ExtraCardType_112"
        Public Const CardType_ExtraCardType_113 As String = "ExtraCardType_113"
        Public Const CardType_ExtraCardType_114 As String = "ExtraCardType_114"
        Public Const CardType_ExtraCardType_115 As String = "ExtraCardType_115"
        Public Const CardType_ExtraCardType_116 As String = "ExtraCardType_116"
        Public Const CardType_ExtraCardType_117 As String = "ExtraCardType_117"
        Public Const CardType_ExtraCardType_118 As String = "ExtraCardType_118"
        Public Const CardType_ExtraCardType_119 As String = "ExtraCardType_119"
        Public Const CardType_ExtraCardType_120 As String = "ExtraCardType_120"
        Public Const CardType_ExtraCardType_121 As String = "ExtraCardType_121"
        Public Const CardType_ExtraCardType_122 As String = "ExtraCardType_122"
        Public Const CardType_ExtraCardType_123 As String = "ExtraCardType_123"
        Public Const CardType_ExtraCardType_124 As String = "ExtraCardType_124"
        Public Const CardType_ExtraCardType_125 As String = "ExtraCardType_125"
        Public Const CardType_ExtraCardType_126 As String = "ExtraCardType_126"
        Public Const CardType_ExtraCardType_127 As String = "ExtraCardType_127"
        Public Const CardType_ExtraCardType_128 As String = "ExtraCardType_128"
        Public Const CardType_ExtraCardType_129 As String = "ExtraCardType_129"
        Public Const CardType_ExtraCardType_130 As String = "ExtraCardType_130"
        Public Const CardType_ExtraCardType_131 As String = "ExtraCardType_131"
        Public Const CardType_ExtraCardType_132 As String = "ExtraCardType_132"
        Public Const CardType_ExtraCardType_133 As String = "ExtraCardType_133"
        Public Const CardType_ExtraCardType_134 As String = "ExtraCardType_134"
        Public Const CardType_ExtraCardType_135 As String = "ExtraCardType_135"
        Public Const CardType_ExtraCardType_136 As String = "ExtraCardType_136"
        Public Const CardType_ExtraCardType_137 As String = "ExtraCardType_137"
        Public Const CardType_ExtraCardType_138 As String = "ExtraCardType_138"
        Public Const CardType_ExtraCardType_139 As String = "ExtraCardType_139"
        Public Const CardType_ExtraCardType_140 As String = "ExtraCardType_140"
        Public Const CardType_ExtraCardType_141 As String = "ExtraCardType_141"
        Public Const CardType_ExtraCardType_142 As String = "ExtraCardType_142"
        Public Const CardType_ExtraCardType_143 As String = "ExtraCardType_143"
        Public Const CardType_ExtraCardType_144 As String = "ExtraCardType_144"
        Public Const CardType_ExtraCardType_145 As String = "ExtraCardType_145"
        Public Const CardType_ExtraCardType_146 As String = "ExtraCardType_146"
        Public Const CardType_ExtraCardType_147 As String = "ExtraCardType_147"
        Public Const CardType_ExtraCardType_148 As String = "ExtraCardType_148"
        Public Const CardType_ExtraCardType_149 As String = "ExtraCardType_149"
        Public Const CardType_ExtraCardType_150 As String = "ExtraCardType_150"
        Public Const CardType_ExtraCardType_151 As String = "ExtraCardType_151"
        Public Const CardType_ExtraCardType_152 As String = "ExtraCardType_152"
        Public Const CardType_ExtraCardType_153 As String = "ExtraCardType_153"
        Public Const CardType_ExtraCardType_154 As String = "ExtraCardType_154"
        Public Const CardType_ExtraCardType_155 As String = "ExtraCardType_155"
        Public Const CardType_ExtraCardType_156 As String = "ExtraCardType_156"
        Public Const CardType_ExtraCardType_157 As String = "ExtraCardType_157"
        Public Const CardType_ExtraCardType_158 As String = "ExtraCardType_158"
        Public Const CardType_ExtraCardType_159 As String = "ExtraCardType_159"
        Public Const CardType_ExtraCardType_160 As String = "ExtraCardType_160"
        Public Const CardType_ExtraCardType_161 As String = "ExtraCardType_161"
        Public Const CardType_ExtraCardType_162 As String = "ExtraCardType_162"
        Public Const CardType_ExtraCardType_163 As String = "ExtraCardType_163"
        Public Const CardType_ExtraCardType_164 As String = "ExtraCardType_164"
        Public Const CardType_ExtraCardType_165 As String = "ExtraCardType_165"
        Public Const CardType_ExtraCardType_166 As String = "ExtraCardType_166"
        Public Const CardType_ExtraCardType_167 As String = "ExtraCardType_167"
        Public Const CardType_ExtraCardType_168 As String = "ExtraCardType_168"
        Public Const CardType_ExtraCardType_169 As String = "ExtraCardType_169"
        Public Const CardType_ExtraCardType_170 As String = "ExtraCardType_170"
        Public Const CardType_ExtraCardType_171 As String = "ExtraCardType_171"
        Public Const CardType_ExtraCardType_172 As String = "ExtraCardType_172"
        Public Const CardType_ExtraCardType_173 As String = "ExtraCardType_173"
        Public Const CardType_ExtraCardType_174 As String = "ExtraCardType_174"
        Public Const CardType_ExtraCardType_175 As String = "ExtraCardType_175"
        Public Const CardType_ExtraCardType_176 As String = "ExtraCardType_176"
        Public Const CardType_ExtraCardType_177 As String = "ExtraCardType_177"
        Public Const CardType_ExtraCardType_178 As String = "ExtraCardType_178"
        Public Const CardType_ExtraCardType_179 As String = "ExtraCardType_179"
        Public Const CardType_ExtraCardType_180 As String = "ExtraCardType_180"
        Public Const CardType_ExtraCardType_181 As String = "ExtraCardType_181"
        Public Const CardType_ExtraCardType_182 As String = "ExtraCardType_182"
        Public Const CardType_ExtraCardType_183 As String = "ExtraCardType_183"
        Public Const CardType_ExtraCardType_184 As String = "ExtraCardType_184"
        Public Const CardType_ExtraCardType_185 As String = "ExtraCardType_185"
        Public Const CardType_ExtraCardType_186 As String = "ExtraCardType_186"
        Public Const CardType_ExtraCardType_187 As String = "ExtraCardType_187"
        Public Const CardType_ExtraCardType_188 As String = "ExtraCardType_188"
        Public Const CardType_ExtraCardType_189 As String = "ExtraCardType_189"
        Public Const CardType_ExtraCardType_190 As String = "ExtraCardType_190"
        Public Const CardType_ExtraCardType_191 As String = "ExtraCardType_191"
        Public Const CardType_ExtraCardType_192 As String = "ExtraCardType_192"
        Public Const CardType_ExtraCardType_193 As String = "ExtraCardType_193"
        Public Const CardType_ExtraCardType_194 As String = "ExtraCardType_194"
        Public Const CardType_ExtraCardType_195 As String = "ExtraCardType_195"
        Public Const CardType_ExtraCardType_196 As String = "ExtraCardType_196"
        Public Const CardType_ExtraCardType_197 As String = "ExtraCardType_197"
        Public Const CardType_ExtraCardType_198 As String = "ExtraCardType_198"
        Public Const CardType_ExtraCardType_199 As String = "ExtraCardType_199"
        ''' <summary>
        ''' The numbering has no gaps. For any n from 100 to 255, the text ExtraCardType_ followed
        ''' by n equals one of these constants; this one covers n = 200.
        ''' </summary>
        Public Const CardType_ExtraCardType_200 As String = "ExtraCardType_200"
        Public Const CardType_ExtraCardType_201 As String = "ExtraCardType_201"
        Public Const CardType_ExtraCardType_202 As String = "ExtraCardType_202"
        Public Const CardType_ExtraCardType_203 As String = "ExtraCardType_203"
        Public Const CardType_ExtraCardType_204 As String = "ExtraCardType_204"
        Public Const CardType_ExtraCardType_205 As String = "ExtraCardType_205"
        Public Const CardType_ExtraCardType_206 As String = "ExtraCardType_206"
        Public Const CardType_ExtraCardType_207 As String = "ExtraCardType_207"
        Public Const CardType_ExtraCardType_208 As String = "ExtraCardType_208"
        Public Const CardType_ExtraCardType_209 As String = "ExtraCardType_209"
        Public Const CardType_ExtraCardType_210 As String = "ExtraCardType_210"
        Public Const CardType_ExtraCardType_211 As String = "ExtraCardType_211"
        Public Const CardType_ExtraCardType_212 As String = "ExtraCardType_212"
        Public Const CardType_ExtraCardType_213 As String = "ExtraCardType_213"
        Public Const CardType_ExtraCardType_214 As String = "ExtraCardType_214"
        Public Const CardType_ExtraCardType_215 As String = "ExtraCardType_215"
        Public Const CardType_ExtraCardType_216 As String = "ExtraCardType_216"
        Public Const CardType_ExtraCardType_217 As String = "ExtraCardType_217"
        Public Const CardType_ExtraCardType_218 As String = "ExtraCardType_218"
        Public Const CardType_ExtraCardType_219 As String = "ExtraCardType_219"
        Public Const CardType_ExtraCardType_220 As String = "ExtraCardType_220"
        Public Const CardType_ExtraCardType_221 As String = "ExtraCardType_221"
        Public Const CardType_ExtraCardType_222 As String = "ExtraCardType_222"
        Public Const CardType_ExtraCardType_223 As String = "ExtraCardType_223"
        Public Const CardType_ExtraCardType_224 As String = "ExtraCardType_224"
        Public Const CardType_ExtraCardType_225 As String = "ExtraCardType_225"
        Public Const CardType_ExtraCardType_226 As String = "ExtraCardType_226"
        Public Const CardType_ExtraCardType_227 As String = "ExtraCardType_227"
        Public Const CardType_ExtraCardType_228 As String = "ExtraCardType_228"
        Public Const CardType_ExtraCardType_229 As String = "ExtraCardType_229"
        Public Const CardType_ExtraCardType_230 As String = "ExtraCardType_230"
        Public Const CardType_ExtraCardType_231 As String = "ExtraCardType_231"
        Public Const CardType_ExtraCardType_232 As String = "ExtraCardType_232"
        Public Const CardType_ExtraCardType_233 As String = "ExtraCardType_233"
        Public Const CardType_ExtraCardType_234 As String = "ExtraCardType_234"
        Public Const CardType_ExtraCardType_235 As String = "ExtraCardType_235"
        Public Const CardType_ExtraCardType_236 As String = "ExtraCardType_236"
        Public Const CardType_ExtraCardType_237 As String = "ExtraCardType_237"
        Public Const CardType_ExtraCardType_238 As String = "ExtraCardType_238"
        Public Const CardType_ExtraCardType_239 As String = "ExtraCardType_239"
        Public Const CardType_ExtraCardType_240 As String = "ExtraCardType_240"
        Public Const CardType_ExtraCardType_241 As String = "ExtraCardType_241"
        Public Const CardType_ExtraCardType_242 As String = "ExtraCardType_242"
        Public Const CardType_ExtraCardType_243 As String = "ExtraCardType_243"
        Public Const CardType_ExtraCardType_244 As String = "ExtraCardType_244"
        Public Const CardType_ExtraCardType_245 As String = "ExtraCardType_245"
        Public Const CardType_ExtraCardType_246 As String = "ExtraCardType_246"
        Public Const CardType_ExtraCardType_247 As String = "ExtraCardType_247"
        Public Const CardType_ExtraCardType_248 As String = "ExtraCardType_248"
        Public Const CardType_ExtraCardType_249 As String = "ExtraCardType_249"
        Public Const CardType_ExtraCardType_250 As String = "ExtraCardType_250"
        Public Const CardType_ExtraCardType_251 As String = "ExtraCardType_251"
        Public Const CardType_ExtraCardType_252 As String = "ExtraCardType_252"
        Public Const CardType_ExtraCardType_253 As String = "ExtraCardType_253"
        Public Const CardType_ExtraCardType_254 As String = "ExtraCardType_254"
        ''' <summary>
        ''' Last numbered constant. No constant exists below 100 or above 255, so numbered texts
        ''' outside that range have no named counterpart here.
        ''' </summary>
        Public Const CardType_ExtraCardType_255 As String = "ExtraCardType_255"

        ''' <summary>
        ''' Plain pass-through to myCardType. A value outside the constant list is accepted and
        ''' serialized as given.
        ''' </summary>
        Public Property CardType() As String
            Get
                Return myCardType
            End Get
            Set(ByVal value As String)
                myCardType = value
            End Set
        End Property

        ''' <summary>
        ''' Starts empty from the constructor. Copy carries it over together with CardType, and
        ''' Equals compares it only after CardType matches.
        ''' </summary>
        Private myExtraCardTypeName As String
        ''' <summary>
        ''' Independent of CardType. The class neither clears nor requires it for any card type, so
        ''' it can be non-empty even when CardType is a fixed name.
        ''' </summary>
        Public Property ExtraCardTypeName() As String
            Get
                Return myExtraCardTypeName
            End Get
            Set(ByVal value As String)
                myExtraCardTypeName = value
            End Set
        End Property

    End Class

End Namespace
