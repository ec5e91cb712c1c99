Option Strict On
Option Explicit On

Partial Friend Class LocalizedStrings

    Friend Shared ReadOnly Property ResourceText1315() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171976), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1316() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171987), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1317() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171998), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1318() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172009), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1319() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172020), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText132() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172031), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1320() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172040), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1321() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172051), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1322() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172062), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1323() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172073), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1324() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172084), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1325() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172095), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1326() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172106), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1327() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172117), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1328() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172128), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1329() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172139), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText133() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172150), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1330() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172159), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1331() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172170), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1332() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172181), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1333() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172192), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1334() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172203), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1335() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172214), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1336() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172225), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1337() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172236), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1338() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172247), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1339() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172258), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText134() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172269), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1340() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172278), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1341() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172289), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1342() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172300), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1343() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172311), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1344() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172322), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1345() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172333), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1346() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172344), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1347() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172355), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1348() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172366), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1349() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172377), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText135() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172388), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1350() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172397), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1351() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172408), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1352() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172419), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1353() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172430), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1354() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172441), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1355() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172452), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1356() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172463), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1357() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172474), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1358() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172485), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1359() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172496), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText136() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172507), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1360() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172516), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1361() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172527), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1362() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172538), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1363() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172549), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1364() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172560), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1365() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172571), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1366() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172582), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1367() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172593), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1368() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172604), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1369() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172615), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText137() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172626), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1370() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172635), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1371() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172646), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1372() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172657), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1373() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172668), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1374() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172679), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1375() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172690), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1376() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172701), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1377() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172712), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1378() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172723), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1379() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172734), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText138() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172745), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1380() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172754), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText1381() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172765), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText139() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172776), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText14() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172785), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText140() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172792), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText141() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172801), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText142() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172810), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText143() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172819), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText144() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172828), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText145() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172837), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText146() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172846), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText147() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172855), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText148() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172864), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText149() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172873), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText15() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172882), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText150() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172889), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText151() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172898), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText152() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172907), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText153() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172916), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText154() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172925), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText155() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172934), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText156() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172943), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText157() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172952), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText158() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172961), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText159() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172970), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText16() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172979), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText160() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172986), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText161() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(172995), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText162() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173004), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText163() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173013), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText164() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173022), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText165() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173031), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText166() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173040), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText167() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173049), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText168() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173058), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText169() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173067), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText17() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173076), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText170() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173083), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText171() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173092), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText172() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173101), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText173() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173110), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText174() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173119), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText175() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173128), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText176() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173137), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText177() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173146), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText178() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173155), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText179() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173164), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText18() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173173), _resourceCulture)
        End Get
    End Property
End Class
