Partial Friend Class LocalizedStrings

    Friend Shared ReadOnly Property Text1208() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170693), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1209() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170704), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text121() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170715), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1210() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170724), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1211() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170735), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1212() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170746), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1213() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170757), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1214() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170768), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1215() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170779), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1216() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170790), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1217() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170801), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1218() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170812), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1219() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170823), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text122() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170834), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1220() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170843), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1221() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170854), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1222() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170865), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1223() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170876), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1224() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170887), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1225() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170898), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1226() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170909), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1227() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170920), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1228() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170931), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1229() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170942), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text123() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170953), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1230() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170962), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1231() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170973), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1232() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170984), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1233() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(170995), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1234() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171006), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1235() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171017), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1236() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171028), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1237() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171039), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1238() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171050), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1239() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171061), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text124() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171072), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1240() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171081), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1241() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171092), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1242() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171103), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1243() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171114), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1244() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171125), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1245() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171136), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1246() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171147), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1247() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171158), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1248() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171169), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1249() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171180), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text125() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171191), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1250() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171200), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1251() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171211), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1252() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171222), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1253() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171233), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1254() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171244), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1255() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171255), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1256() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171266), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1257() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171277), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1258() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171288), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1259() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171299), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text126() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171310), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1260() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171319), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1261() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171330), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1262() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171341), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1263() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171352), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1264() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171363), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1265() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171374), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1266() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171385), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1267() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171396), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1268() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171407), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1269() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171418), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text127() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171429), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1270() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171438), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1271() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171449), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1272() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171460), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1273() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171471), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1274() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171482), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1275() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171493), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1276() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171504), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1277() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171515), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1278() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171526), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1279() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171537), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text128() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171548), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1280() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171557), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1281() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171568), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1282() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171579), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1283() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171590), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1284() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171601), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1285() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171612), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1286() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171623), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1287() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171634), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1288() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171645), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1289() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171656), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text129() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171667), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1290() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171676), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1291() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171687), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1292() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171698), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1293() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171709), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1294() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171720), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1295() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171731), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1296() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171742), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1297() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171753), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1298() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171764), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1299() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171775), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text13() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171786), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text130() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171793), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1300() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171802), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1301() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171813), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1302() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171824), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1303() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171835), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1304() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171846), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1305() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171857), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1306() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171868), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1307() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171879), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1308() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171890), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1309() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171901), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text131() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171912), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1310() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171921), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1311() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171932), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1312() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171943), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1313() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171954), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Text1314() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(171965), _resourceCulture)
        End Get
    End Property
End Class
