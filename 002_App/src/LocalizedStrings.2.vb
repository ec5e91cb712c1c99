Imports System.Resources

'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
Partial Friend Class LocalizedStrings
     
    ''' <summary>
    ''' Every property below has the same two-step shape. First, StringTable.GetString turns a fixed
    ''' number into the resource key. Then that key is looked up through ResourceManager with
    ''' _resourceCulture. Nothing is cached here, so each read repeats both calls and reflects the
    ''' culture in effect at that moment.
    ''' </summary>
    Friend Shared ReadOnly Property Message1100() As  String
        Get
            ' The number is only an argument to StringTable, and the resource key is whatever
            ' StringTable returns for it. A resource entry therefore cannot be matched to its
            ' property by searching this file for the key text. If the chosen culture lacks the
            ' key, ResourceManager falls back through parent cultures to the neutral resources and
            ' returns Nothing when no level has it. If the neutral resources themselves cannot be
            ' found, it throws MissingManifestResourceException instead.
            Return ResourceManager.GetString(StringTable.GetString(169408),_resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Message1101 passes 169408 + 11 = 169419. Within the Message110x group, Message110k passes
    ''' 169408 + 11 × k. For example, Message1105 passes 169408 + 55 = 169463, which matches its
    ''' line below. The same rule, with a different base, holds in every ten-member group in this
    ''' file.
    ''' </summary>
    Friend Shared ReadOnly Property Message1101() As  String
        Get
            ' The number passed to StringTable decides which resource entry is read, not the
            ' property name. If two properties swapped their numbers, the code would still
            ' compile, and each caller would silently show the other property's text.
            Return ResourceManager.GetString(StringTable.GetString(169419),_resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Message1102 passes 169408 + 22 = 169430. The arguments rise steadily from the top of this
    ''' file to the bottom, so no two properties here pass the same number to StringTable.
    ''' </summary>
    Friend Shared ReadOnly Property Message1102() As  String
        Get
            ' If StringTable.GetString throws for this number, the exception goes straight to
            ' whoever read the property, and ResourceManager is never called. The fallback through
            ' parent cultures only starts once a key has been produced.
            Return ResourceManager.GetString(StringTable.GetString(169430),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1103() As  String
        Get
            ' ResourceManager.GetString raises ArgumentNullException when its key is Nothing. A
            ' Nothing returned by StringTable would therefore surface here as an exception, not as
            ' a Nothing result.
            Return ResourceManager.GetString(StringTable.GetString(169441),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1104() As  String
        Get
            ' When _resourceCulture is Nothing, ResourceManager.GetString uses the calling
            ' thread's current UI culture at the moment of the call. The same property can then
            ' return different text on threads whose UI cultures differ.
            Return ResourceManager.GetString(StringTable.GetString(169452),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1105() As  String
        Get
            ' ResourceManager.GetString throws InvalidOperationException if the entry under the
            ' key holds something other than a string, and it does not convert the value. Every
            ' key reached through these properties must therefore name a string resource.
            Return ResourceManager.GetString(StringTable.GetString(169463),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1106() As  String
        Get
            ' Key matching follows ResourceManager.IgnoreCase, which defaults to False. With that
            ' default, a key that differs from the stored name only in letter case counts as
            ' missing.
            Return ResourceManager.GetString(StringTable.GetString(169474),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1107() As  String
        Get
            ' An entry that exists but holds an empty string comes back as an empty string, not as
            ' Nothing. A caller that checks only for Nothing will pass the empty text along.
            Return ResourceManager.GetString(StringTable.GetString(169485),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1108() As  String
        Get
            ' The properties are Shared and ReadOnly, so callers read them without an instance and
            ' cannot assign them. To change what a caller gets, change the resource entry or the
            ' number passed on this line.
            Return ResourceManager.GetString(StringTable.GetString(169496),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1109() As  String
        Get
            ' Message1109 closes the first group at 169408 + 99 = 169507. Message1110, which
            ' starts the next group, is 119 above Message1100. That distance is nine steps of 11
            ' inside the group, plus the 11 and the 9 on either side of Message111.
            Return ResourceManager.GetString(StringTable.GetString(169507),_resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Message111 sits between Message1109 and Message1110 because members are ordered by name as
    ''' text, not by numeric value. The StringTable arguments rise in that same order: 169507,
    ''' 169518, 169527. Most neighbouring arguments differ by 11, for example 169408 to 169419, but
    ''' the step from Message111 to Message1110 is 9.
    ''' </summary>
    Friend Shared ReadOnly Property Message111() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169518),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1110() As  String
        Get
            ' Message1110 starts the Message111x group at 169527, and the same rule gives 169527 +
            ' 11 × k. So Message1114 gets 169527 + 44 = 169571, and Message1119 gets 169527 + 99 =
            ' 169626.
            Return ResourceManager.GetString(StringTable.GetString(169527),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1111() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169538),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1112() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169549),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1113() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169560),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1114() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169571),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1115() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169582),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1116() As  String
        Get
            ' Message1116 passes 169527 + 66 = 169593. The value follows only from the per-group
            ' rule and this group's base, not from the digits in the name.
            Return ResourceManager.GetString(StringTable.GetString(169593),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1117() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169604),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1118() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169615),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1119() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169626),_resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Message112 follows the same text ordering, coming after Message1119 and before Message1120.
    ''' Its arguments run 169626, 169637, 169646, so the step is 11 and then 9.
    ''' </summary>
    Friend Shared ReadOnly Property Message112() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169637),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1120() As  String
        Get
            ' Message1120 starts its group at 169646, which is 169527 + 119. That is the same
            ' distance between group starts as from Message1100 to Message1110.
            Return ResourceManager.GetString(StringTable.GetString(169646),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1121() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169657),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1122() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169668),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1123() As  String
        Get
            ' Message1123 passes 169646 + 33 = 169679. Within the group, a missing or mistyped
            ' number would break the even step of 11 on either side of it.
            Return ResourceManager.GetString(StringTable.GetString(169679),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1124() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169690),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1125() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169701),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1126() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169712),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1127() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169723),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1128() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169734),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1129() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169745),_resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Message113 sits between the Message112x and Message113x groups. Its arguments run 169745,
    ''' 169756, 169765.
    ''' </summary>
    Friend Shared ReadOnly Property Message113() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169756),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1130() As  String
        Get
            ' Message1130 starts its group at 169765, which is 169646 + 119. Message1135 below
            ' passes 169765 + 55 = 169820.
            Return ResourceManager.GetString(StringTable.GetString(169765),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1131() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169776),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1132() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169787),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1133() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169798),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1134() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169809),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1135() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169820),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1136() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169831),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1137() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169842),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1138() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169853),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1139() As  String
        Get
            ' Message1139 closes the Message113x group at 169765 + 99 = 169864. The next name in
            ' text order is the short Message114, not Message1140.
            Return ResourceManager.GetString(StringTable.GetString(169864),_resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Message114 takes the same place as Message111, Message112 and Message113: after Message1139
    ''' and before Message1140, because the names are ordered as text. Its arguments run 169864,
    ''' 169875, 169884, a step of 11 and then 9.
    ''' </summary>
    Friend Shared ReadOnly Property Message114() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169875),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1140() As  String
        Get
            ' Message1140 starts at 169884, which is 169765 + 119, so the distance between group
            ' starts holds here too. Message1147 below passes 169884 + 77 = 169961.
            Return ResourceManager.GetString(StringTable.GetString(169884),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1141() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169895),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1142() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169906),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1143() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169917),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1144() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169928),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1145() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169939),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1146() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169950),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1147() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169961),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1148() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169972),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1149() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169983),_resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Message115 sits between Message1149 and Message1150. The arguments 169983, 169994, 170003
    ''' repeat the step of 11 and then 9 seen around each earlier short name.
    ''' </summary>
    Friend Shared ReadOnly Property Message115() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(169994),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1150() As  String
        Get
            ' Message1150 starts at 170003, which is 169884 + 119. Message1158 below passes 170003
            ' + 88 = 170091.
            Return ResourceManager.GetString(StringTable.GetString(170003),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1151() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170014),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1152() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170025),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1153() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170036),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1154() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170047),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1155() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170058),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1156() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170069),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1157() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170080),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1158() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170091),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1159() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170102),_resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Message116 sits between Message1159 and Message1160, with arguments 170102, 170113, 170122.
    ''' The group then continues from 170122 in steps of 11.
    ''' </summary>
    Friend Shared ReadOnly Property Message116() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170113),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1160() As  String
        Get
            ' Message1160 starts at 170122, which is 170003 + 119. Message1169 passes 170122 + 99
            ' = 170221, the number just before Message117.
            Return ResourceManager.GetString(StringTable.GetString(170122),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1161() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170133),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1162() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170144),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1163() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170155),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1164() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170166),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1165() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170177),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1166() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170188),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1167() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170199),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1168() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170210),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1169() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170221),_resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Message117 follows Message1169 and comes before Message1170 in text order. Its arguments run
    ''' 170221, 170232, 170241, the same 11 then 9.
    ''' </summary>
    Friend Shared ReadOnly Property Message117() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170232),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1170() As  String
        Get
            ' Message1170 starts at 170241, which is 170122 + 119. Message1176 below passes 170241
            ' + 66 = 170307.
            Return ResourceManager.GetString(StringTable.GetString(170241),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1171() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170252),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1172() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170263),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1173() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170274),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1174() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170285),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1175() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170296),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1176() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170307),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1177() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170318),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1178() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170329),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1179() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170340),_resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Message118 sits between Message1179 and Message1180, with arguments 170340, 170351, 170360.
    ''' That leaves a gap of 20 between the two long names around it, the same gap seen at
    ''' Message111.
    ''' </summary>
    Friend Shared ReadOnly Property Message118() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170351),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1180() As  String
        Get
            ' Message1180 starts at 170360, which is 170241 + 119. Message1185 passes 170360 + 55
            ' = 170415.
            Return ResourceManager.GetString(StringTable.GetString(170360),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1181() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170371),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1182() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170382),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1183() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170393),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1184() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170404),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1185() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170415),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1186() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170426),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1187() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170437),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1188() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170448),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1189() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170459),_resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Message119 sits between Message1189 and Message1190, with arguments 170459, 170470, 170479.
    ''' This is the last short name that uses the plain 11-then-9 pattern.
    ''' </summary>
    Friend Shared ReadOnly Property Message119() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170470),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1190() As  String
        Get
            ' Message1190 starts at 170479, which is 170360 + 119. Message1199 closes the group at
            ' 170479 + 99 = 170578.
            Return ResourceManager.GetString(StringTable.GetString(170479),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1191() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170490),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1192() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170501),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1193() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170512),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1194() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170523),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1195() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170534),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1196() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170545),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1197() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170556),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1198() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170567),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1199() As  String
        Get
            ' From Message1199 to Message1200 the argument rises by 170605 − 170578 = 27. That is
            ' larger than the usual gap of 20 between groups, because two short names, Message12
            ' and Message120, sit between them instead of one.
            Return ResourceManager.GetString(StringTable.GetString(170578),_resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Message12 comes after Message1199 and before Message120 in text order. Its arguments run
    ''' 170578, 170589, 170596, so the step is 11 and then 7. Message120 then steps by 9 to
    ''' Message1200 at 170605.
    ''' </summary>
    Friend Shared ReadOnly Property Message12() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170589),_resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' Message120 comes after Message12 and before Message1200 in text order, because the text
    ''' "120" is a prefix of "1200".
    ''' </summary>
    Friend Shared ReadOnly Property Message120() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170596),_resourceCulture)
        End Get
    End Property
    
    ''' <summary>
    ''' From Message1200 onward the names are again in numeric order, and each argument is 11 above
    ''' the previous one, ending at 170682 for Message1207.
    ''' </summary>
    Friend Shared ReadOnly Property Message1200() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170605),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1201() As  String
        Get
            ' Message1201 passes 170605 + 11 = 170616. The group base is Message1200's 170605, and
            ' Message120x passes 170605 + 11 × k.
            Return ResourceManager.GetString(StringTable.GetString(170616),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1202() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170627),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1203() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170638),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1204() As  String
        Get
            ' Message1204 passes 170605 + 44 = 170649, which matches the per-group rule.
            Return ResourceManager.GetString(StringTable.GetString(170649),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1205() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170660),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1206() As  String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170671),_resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Message1207() As  String
        Get
            ' Message1207 is the last property in this class part and passes 170605 + 77 = 170682.
            ' A property added later compiles whatever number it passes. It only returns text if
            ' StringTable maps that number to a key that exists in the resources.
            Return ResourceManager.GetString(StringTable.GetString(170682),_resourceCulture)
        End Get
    End Property
End Class
