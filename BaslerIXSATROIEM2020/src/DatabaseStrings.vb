Option Strict Off
Option Explicit On

Imports System.Text

Partial Public Class DatabaseStrings
    Implements Basler.IXSATRO.DataLibrary.IDatabaseStrings

    ''' <summary>
    ''' GetComboProgramDataString returns a string containing the list of multilanguage string ID codes. 
    ''' This string maps to 
    '''     - the description of each row of a PP Element Table 
    '''     - the name of each column of a PP Element Table
    '''     - the reset label description of each row of a Reset LED Element Table
    ''' The string list (where ',' is the delimiter) must be the same
    ''' length as the ComboProgramData list (where ',' is the delimiter) that was passed into the list when the 
    ''' combo program was parsed (by the frmBaySetup).
    ''' </summary>
    ''' <param name="stringID">This int is used by (frmComboData.vb) to select the correct string to return.</param>
    ''' <param name="comboProgramData">This string is the list of combo programming data parsed by the frmBaySetup.LoadComboData()</param>
    ''' <returns>A List of ML String ID codes</returns>
    ''' <remarks>
    ''' If a row/column name is setup in such a way that multilanguage cannot be used, then a value of -999 should be inserted into 
    ''' the return string list (where ',' is the delimiter) at the corresponding location to the incorrect row/column name. The ComboProgramData that was 
    ''' passed into the frmComboData list (which is derived from the same string that was parsed to get the ComboProgramData list) 
    ''' corresponds to an string (where ';' is the delimiter). The string (enclosed in ';') located at the corresponding location to the 
    ''' list value of -999 can be used when frmComboData is displayed instead of the correct ML string.
    ''' </remarks>
    Public Overloads Function GetComboProgramDataString(ByVal stringID As Integer, ByVal comboProgramData As String) As String Implements Basler.IXSATRO.DataLibrary.IDatabaseStrings.GetComboProgramDataString
        Dim stringLib As String
        Dim errString As String
        'Build the return string based on which combo data the user is currently viewing.
        stringLib = String.Empty
        ' errString holds both the error marker and the final result returned at the end.
        errString = String.Empty

        ' Each case gives a comma-separated list of label IDs in row/column order. Its
        ' position count must match the combo data list for that table, because both lists are
        ' read by the same index. Adding, removing or reordering an ID shifts every later
        ' label.
        Select Case stringID
            Case 0
                stringLib = "1120"                                  'Element 1 - 52
            Case 1
                stringLib = "1121"                                  'Element 53 - 59
            Case 2
                ' Lists the labels of cases 0 and 1 together, in that order.
                stringLib = "1120,1121"                             'Element 60 - 111
            Case 3
                stringLib = "1122,40,1123,1124,1125,1126"
            Case 4
                stringLib = "1127,1128"
            Case 5
                stringLib = "325,1129"
            Case 6
                stringLib = "1130,1131,1132,1133"
            Case 7
                stringLib = "1134,1135,1136,1137,1138,1139"
            Case 8
                stringLib = "1140,1141"
            Case 9
                stringLib = "1142,1143"
            Case 10
                stringLib = "1144"
            Case 11
                stringLib = "1145"
            Case 12
                stringLib = "1146,1147,1148"
            Case 13
                stringLib = "1149,1150,1151,1152,1153,1154,1155,1156,1157,1158,1159,1160"
            Case 14
                stringLib = "1161,1162,1163,1164,1165,1166,1167"        'Element 1 - 112
            Case 15
                stringLib = "1168,1169,1170,1171,1172"                  'Element 1 - 53
            Case 16
                stringLib = "1173"
            Case 17
                stringLib = "1174"
            Case 18
                stringLib = "1175,1176,1177,1178,1179,1180,264,1181,1182,907,903,1183,909,916,919,914,1184,1185,1186,758,1187,764,1188,1189,1190,771,773,768,760,1191"
            Case 19
                stringLib = "266,587,1192,1193,1194,1195,1196,1197,1198,1199,1200,1201,1202,1203,1204,1205"
            Case 20
                stringLib = "1206,1207,1208,1209,1210,1211,1212,1213,1214,1215,1216,1217,1218,1219,1220"
            Case 21
                ' The first five positions have localized labels. Every -999 after them takes
                ' its label from the matching combo data entry.
                stringLib = "1221,1222,1223,1224,1225,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999" 'Element 1 - 105
            Case 22
                stringLib = "1244,1245,1246,1247"
            Case 23
                stringLib = "1244,1245,1246"
            Case 24
                stringLib = "1248,1249"
            Case 25
                stringLib = "66,65"
            Case 26
                stringLib = "1250,1251"
            Case 27
                stringLib = "1252,1253,1254"
            Case 28
                stringLib = "1120,1255,1256,1257"
            Case 29
                stringLib = "1244,1258,1221,1222,1223,1224,1259,1225,1260,1261,1262,1263,1264,1265,1266,1267,1268,1269,1270,1271,1272,1273,1274,1275,1276,1277,1278"
            Case 30
                stringLib = "1279,1280,1281"
            Case 31
                stringLib = "1282,1206"
            Case 32
                'MPDIFF Quantity
                stringLib = "1283,116,1284,1285,29,477,1286,473,1287,471,111,30,107,469"
            Case 33
                stringLib = "1288,1208,1289"
            Case 34
                stringLib = "1290,1291,1292,1219,1293,1294,1210"    'Element 1-28
            Case 35
                'VBATINTEGRITY Quantity
                stringLib = "1295,1296,1297,1298,1299,527,116,1284,29,1300,1301,1302,1303,1304,1305,108,1306,1307,1308,1287,1309,26,524,109,110,111,30,107" 'Element 7-98
            Case 36
                stringLib = "1310,1225,1222,1221,93"
            Case 37
                ' The five IDs 1311 to 1315 repeat six times, giving 30 positions. Each group
                ' of five rows shows the same set of labels.
                stringLib = "1311,1312,1313,1314,1315,1311,1312,1313,1314,1315,1311,1312,1313,1314,1315,1311,1312,1313,1314,1315,1311,1312,1313,1314,1315,1311,1312,1313,1314,1315" 'Element 1-30
            Case 38
                ' The same ID four times gives four identical labels.
                stringLib = "1311,1311,1311,1311"
            Case 39 'Element 1-8
                stringLib = "311,312,313,314,315,316,317,318"
            Case 40 'Element 9-38
                stringLib = "1312,1313,1314,1315,1312,1313,1314,1315,1312,1313,1314,1315,1312,1313,1314,1315,1312,1313,1314,1315,1312,1313,1314,1315,1312,1313,1314,1315,1312,1313,1314,1315"
            Case 41
                stringLib = "1316,1317,158,1318"
            Case 42
                stringLib = "539,540,541,542,543,544,545,546,547,548,549,550,551,552,553,554"
            Case 43
                stringLib = "1319,1320,1321,1322,1323,1324,1325,1326,1327,1328,1329,1330,1331,1332,1333,1334"
            Case 44
                stringLib = "1335,1336,469,30,1337,1338,1339,1340,1341"
            Case 45
                stringLib = "1342,1343,1344,1345,1346,1347,1348,1349,1350,1351,1352,1353,1354,1355,1356,1357,1358,1359,1360,1361,30,1337,1362,29,1363,1364,1365,1339,1341,1366,1340,1367"
            Case 46
                stringLib = "1368,1369,1370,1371,1372,1373,1374,1375"
            Case 47
                stringLib = "266,1376,1377,1378,1379,477"
            Case 48
                stringLib = "1380"
            Case 49
                stringLib = "477"
            Case 50
                stringLib = "1381,1382,1383,1384,1380,1376"
            Case 51
                stringLib = "1385"
            Case 52
                stringLib = "556,557,558,559,560,561,562,563,564,565,566,567,217,218,216"
            Case 53
                stringLib = "1386,1387,1388,1389,1390,1391,1392,1393,1394,1395" 'Element 1 - 10
            Case 54
                stringLib = "568,569,570,571,1396,1397,1398,1399,1400,1401,1402,1403,1404,1405,1406,1407,1408,1409,1410,1411,1412,1413,1414,1415"
            Case 55
                stringLib = "1416,1417,1418"
            Case 56 'ICON Quantity
                stringLib = "222,1419,1420,221,276,1421,275,261,266,116,1284,29,1422,1423,1424,1425,1426,1427,1428,1429,1430,1431,113,1432,1433,1434,1435"
            Case 57
                stringLib = "1436,1437,1438,1439"
            Case 58
                stringLib = "1440,1441,1442,1443"
            Case 59
                stringLib = "1444,1445" 'Element 1 - 2
            Case 60
                stringLib = "1244,539,540,541,542,543,544,545,546,547,548,549,550,551,552,553,554"
            Case 61
                stringLib = "1446,1447"
            Case 62
                stringLib = "1448,1449"
            Case 63
                stringLib = "1450,1451"
            Case 64
                stringLib = "1452,1453,1454,1455"
            Case 65
                stringLib = "1456,1457,1458"
            Case 66
                stringLib = "1459,1460"
            Case 67
                stringLib = "1120,1461,1462,1463"
            Case 68
                stringLib = "1464,1465"
            Case 69
                stringLib = "1279,1466"
            Case 70 'SVO Quantity
                ' Identical to case 56 except position 22, which uses 2188 where case 56 uses
                ' 113.
                stringLib = "222,1419,1420,221,276,1421,275,261,266,116,1284,29,1422,1423,1424,1425,1426,1427,1428,1429,1430,1431,2188,1432,1433,1434,1435"
            Case 71
                ' Same as case 29 without ID 1259, so every label after it sits one position
                ' earlier.
                stringLib = "1244,1258,1221,1222,1223,1224,1225,1260,1261,1262,1263,1264,1265,1266,1267,1268,1269,1270,1271,1272,1273,1274,1275,1276,1277,1278"
            Case 72
                stringLib = "1122,40,1123,1124,2346,2347,2348,2349"
            Case 73
                stringLib = "2350,2351,2352"
            Case 74
                ' Same leading pattern as case 21, extended with further localized labels. The
                ' two trailing -999 positions again fall back to combo data.
                stringLib = "1221,1222,1223,1224,1225,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,1654,1659,1657,1656,1664,1662,1649,1655,1648,1661,1631,2353,-999,-999" 'Element 1 - 37
            Case 75
                stringLib = "1244,1258,1221,1222,1223,1224,1225,1260,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999" 'Element 60 - 85
            Case 76
                stringLib = "1244,1258,1221,1222,1223,1224,1225,1260,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,1654,1659,1657,1656,1664,1662,1649,1655,1648,1661,1631,2356,1259,-999,-999,2357,2358" '(Element 60-105)
            Case 77
                stringLib = "65,2359"
            Case 78
                stringLib = "2360,-999,-999,2361,-999,-999,-999,-999,-999,-999,-999,-999"
            Case 79
                stringLib = "2362,2363"
            Case 80
                stringLib = "1224,2364"
            Case 81
                stringLib = "1308"
            Case 82
                stringLib = "1284"
            Case 83
                stringLib = "26"
            Case 84
                stringLib = "1295"
            Case 85
                stringLib = "2365"
            Case 86
                stringLib = "2366"
            Case 87
                stringLib = "2367"
            Case 88
                stringLib = "2368"
            Case 89
                stringLib = "2369"
            Case 90
                stringLib = "1287"
            Case 91
                stringLib = "1297"
            Case 92
                stringLib = "1296"
            Case 93
                stringLib = "116"
            Case 94
                stringLib = "107"
            Case 95
                stringLib = "108"
            Case 96
                stringLib = "2350"
            Case 97
                stringLib = "109"
            Case 98
                stringLib = "110"
            Case 99
                stringLib = "111"
            Case 100
                stringLib = "30"
            Case 101
                stringLib = "29"
            Case 102
                stringLib = "1309"
            Case 103
                stringLib = "524"
            Case 104
                stringLib = "1311,1312,1313,1314,1315,1311,1312,1313,1314,1315"
            Case 105
                stringLib = "1435,1434,1433,1432,113,1431,1430,1429,1428,1427,1426,1425,1424,1423,1422,29,1284,116,266,1180,275,1421,2370,221,2371,2372,222,2373,272,2230,2374,2203"
            Case 106
                stringLib = "2375,2376"
            Case 107
                stringLib = "2484,2483,2482,2481,2480,2479,2478,2477,2476,2475,2474,2473,2472,2471"
            Case 108
                stringLib = "1244,1258,1221,1222,1223,1224,1225,1260,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,1654,1659,1657,1656,1664,1662,1649,1655,1648,1661,1631,2353,1259,-999,-999,2357,2412"
            Case 109
                stringLib = "2467"
            Case 110
                stringLib = "2466"
            Case 111
                stringLib = "2465"
            Case 112
                stringLib = "2470"
            Case 113
                stringLib = "2468"
            Case 114
                stringLib = "2469"
            Case 115
                stringLib = "2485"
            Case 116
                stringLib = "2486"
            Case 117
                ' Identical to case 105 except position 4, which uses 2188 where case 105 uses
                ' 113.
                stringLib = "1435,1434,1433,1432,2188,1431,1430,1429,1428,1427,1426,1425,1424,1423,1422,29,1284,116,266,1180,275,1421,2370,221,2371,2372,222,2373,272,2230,2374,2203"
            Case 118
                stringLib = "1244,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999,-999"
            Case 119
                stringLib = "2512,2513"
            Case 120
                stringLib = "2516,2517"
            Case Else
                ' An unmapped table code gives the literal "**ERROR**" marker instead of a
                ' label list, and the combo data is not read.
                errString = "**ERROR**"
        End Select

        'Check to make sure a stringLib was found.
        If stringLib = String.Empty Then
            ' A case that gives no IDs is treated the same as an unmapped code and also
            ' returns the error marker.
            errString = "**ERROR**"
        End If

        'Check to see if the function execution should continue.
        If errString <> "**ERROR**" Then
            errString = GetIndividualComboString(stringLib, comboProgramData)
        End If

        ' The result is either the comma-joined label list or "**ERROR**". A caller must check
        ' for the marker before splitting on commas.
        GetComboProgramDataString = errString
    End Function
    ''' <summary>
    ''' This function will check each ID in the stringID list. In addition, it will check the
    ''' respective ID in the ComboProgramData list. 
    ''' </summary>
    ''' <param name="stringID">This string is the list of multilanguage string IDs that will
    ''' map to each row/column of a PP table.</param>
    ''' <param name="comboProgramData">This string is the list of combo program data that is
    ''' parsed by the frmBaySetup.LoadComboData().</param>
    ''' <returns>Returns a list of strings that map to labels for Protection Pair rows/columns
    ''' (contained in (frmComboData.vb)).</returns>
    ''' <remarks>If there is a -999 ID in the stringID, then get the respective 
    ''' entry in the comboProgramData, and place it in the list of strings that will be returned.
    ''' Otherwise, place the multilanguage version of the string in the list of strings that will be returned.</remarks>
    Private Function GetIndividualComboString(ByVal stringID As String, ByVal comboProgramData As String) As String
        Dim strID() As String   'Holds the multilangauge string ID that will map to the PP table row/column.
        Dim strDB() As String   'Holds the combo program data that is used if -999 is encountered in the stringID list.
        Dim sb = New StringBuilder()

        ' Both lists are split on commas only. A label containing a comma would shift the
        ' position of every later entry.
        strID = stringID.Split(","c)
        strDB = comboProgramData.Split(","c)

        ' The ID list alone sets the number of output entries. Extra combo data entries are
        ' ignored, and combo data is never read at positions that have a real ID.
        For ii As Integer = 0 To strID.Length - 1
            ' Puts a comma before every item except the first, so the output uses the same
            ' comma positions as the ID list.
            If sb.Length <> 0 Then
                sb.Append(",")
            End If

            ' A value of -999 means no localized label exists for this position, so the text
            ' at the same index of the combo data is used instead. For example, with ID list
            ' 2360,-999,-999,2361 and combo data a,b,c,d the result is the label for 2360,
            ' then b, c, then the label for 2361. Any other value must parse as an integer, or
            ' CInt throws.
            If CInt(strID(ii)) = -999 Then
                ' Reads the combo data only at positions holding -999. If the combo data has
                ' fewer comma-separated entries than the ID list and a -999 falls past its
                ' end, this index throws IndexOutOfRangeException.
                sb.Append(strDB(ii))
            Else
                ' The combo data entry at this position is not used when a localized ID is
                ' present.
                sb.Append(GetMLString(CInt(strID(ii))))
            End If
        Next

        GetIndividualComboString = sb.ToString()
    End Function

End Class
