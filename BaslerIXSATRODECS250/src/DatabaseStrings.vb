' Builds a comma-separated text for a numbered combo by mapping the combo number to a fixed,
' ordered list of string IDs and then resolving each ID. GetComboProgramDataString picks the list
' with a Select Case and passes it, together with the caller's comboProgramData, to
' GetIndividualComboString. That helper walks the list in order and appends, for each ID, either
' the text from GetMLString or the matching entry of comboProgramData. Combo numbers with no list
' give the marker "**ERROR**" and skip the lookup.
Imports System.Linq
Imports System.Text
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.TracerX
Imports Basler.IXSATRO.ScreenLibrary

Partial Public Class DatabaseStrings
    Implements Basler.IXSATRO.DataLibrary.IDatabaseStrings

    ''' <summary>
    ''' Returns the joined texts for combo stringID, or "**ERROR**" when stringID is outside 0 to
    ''' 82; comboProgramData is handed on untouched.
    ''' </summary>
    Public Function GetComboProgramDataString(ByVal stringID As Integer, ByVal comboProgramData As String) As String Implements DataLibrary.IDatabaseStrings.GetComboProgramDataString
        ' Starts empty so the check after the Select Case can tell that no case assigned a list.
        Dim stringIDString As String = String.Empty
        Dim returnedString As String = String.Empty

        ' Each case fixes both which texts appear and their order. For example, case 0 yields the
        ' text for 1487, a comma, then the text for 1488. Many lists share IDs: 1487 starts cases
        ' 0, 1, 2, 5, 24, 33 and 56, and 1712 starts cases 36 to 46. Changing the text behind a
        ' shared ID therefore changes every combo that uses it.
        Select Case stringID
            Case 0
                stringIDString = "1487,1488"
            Case 1
                stringIDString = "1487,1489"
            Case 2
                stringIDString = "1487,1490"
            Case 3
                stringIDString = "1491,1492,1493,1494,1495,1496,1497"
            Case 4
                stringIDString = "1498,1499"
            Case 5
                stringIDString = "1487,1500,1501"
            Case 6
                ' Cases 6, 14, 52 and 81 hold nearly the same long list and differ only in a few
                ' positions. For example, case 14 swaps 1540 for 1609 and leaves out 1560, and
                ' case 81 swaps 1510,1511 for 1830,1831. Compare them side by side before editing
                ' one.
                stringIDString = "1502,1503,1504,1505,1506,1507,1508,1509,1510,1511,1512,1513,1514,1515,1516,1517,1518,1519,1520,1521,1522,1523,1524,1525,1526,1527,1528,1529,1530,1531,1532,1533,1534,1535,1536,1537,1538,1539,1540,1541,1542,1543,1544,1545,1546,1547,1548,1549,1550,1551,1552,1553,1554,1555,1556,1557,1558,1559,1560,1561,1562,1563,1564,1565,1566,1567,1568,1569,1570,1571,1572,1573,1574,1575,528,1576,1577,1578,1579,1580,1581"
            Case 7
                stringIDString = "1582,1583"
            Case 8
                stringIDString = "1584,1585,1586"
            Case 9
                stringIDString = "1587,1588,1589,1590,1591,1592,1593,1594,1595,1596,1597,1598"
            Case 10
                stringIDString = "1599,1600,1601,1602"
            Case 11
                stringIDString = "1603,1604"
            Case 12
                stringIDString = "1605,1606"
            Case 13
                stringIDString = "1607,1608"
            Case 14
                stringIDString = "1502,1503,1504,1505,1506,1507,1508,1509,1510,1511,1512,1513,1514,1515,1516,1517,1518,1519,1520,1521,1522,1523,1524,1525,1526,1527,1528,1529,1530,1531,1532,1533,1534,1535,1536,1537,1538,1539,1609,1541,1542,1543,1544,1545,1546,1547,1548,1549,1550,1551,1552,1553,1554,1555,1556,1557,1558,1559,1561,1562,1563,1564,1565,1566,1567,1568,1569,1570,1571,1572,1573,1574,1575,528,1576,1577,1578,1579,1580,1581"
            Case 15
                stringIDString = "1610,1611,1612"
            Case 16
                stringIDString = "1613,1614"
            Case 17
                stringIDString = "1615,1616"
            Case 18
                stringIDString = "1617,1618"
            Case 19
                stringIDString = "1619,1620"
            Case 20
                stringIDString = "1621,1622,1623"
            Case 21
                stringIDString = "1624,1625"
            Case 22
                stringIDString = "1626,1627"
            Case 23
                stringIDString = "1628,1629,1630"
            Case 24
                stringIDString = "1487,1631,1632"
            Case 25
                stringIDString = "1633,1634,1635,1636,1637,1638,1639,1640,1641,1642,1643,1644"
            Case 26
                stringIDString = "1645,1646,1647,1648,1649,1650,1651"
            Case 27
                stringIDString = "1652,1653,1654,1655,1656"
            Case 28
                stringIDString = "1657,1658"
            Case 29
                stringIDString = "1659,1660"
            Case 30
                stringIDString = "1661,1662"
            Case 31
                stringIDString = "1663,1664,1665,1666,1667,1668,1669,1670,1671,1672,1673,1674,1675,1676,1677,1678,1679,1680,1681,1682,1683,1684,1685,1686,1687,816,552,551,560,559,809,1688,1689,1690,1691,1692,1693,1694,1695,1696,1697,1698,1699,1700,1701,1702,1703,1704,1705,467"
            Case 32
                stringIDString = "1706,1707"
            Case 33
                stringIDString = "1487,1489,1490"
            Case 34
                stringIDString = "1708,1709"
            Case 35
                stringIDString = "1710,1711"
            Case 36
                stringIDString = "1712,1713,1714,1715"
            Case 37
                stringIDString = "1712,1716,1717"
            Case 38
                stringIDString = "1712,1718,1719"
            Case 39
                stringIDString = "1712,1720,1721,1722,1723,1724,1725,1726,1727"
            Case 40
                stringIDString = "1712,1728,1729"
            Case 41
                stringIDString = "1712,1730,1731,1732"
            Case 42
                stringIDString = "1712,1733,1734"
            Case 43
                stringIDString = "1712,1735,1736"
            Case 44
                stringIDString = "1712,1737,1738"
            Case 45
                stringIDString = "1712,1739,1740"
            Case 46
                stringIDString = "1712,1741,1742"
            Case 47
                stringIDString = "1743,1744"
            Case 48
                stringIDString = "1745,1746"
            Case 49
                stringIDString = "1747,1748"
            Case 50
                stringIDString = "1749,1750,1751,1752,1753,1585,1754,1755,1586,1756,1757,1758,1759"
            Case 51
                stringIDString = "1760,1761"
            Case 52
                stringIDString = "1503,1504,1505,1506,1507,1508,1509,1510,1511,1512,1513,1514,1515,1516,1517,1518,1519,1520,1521,1522,1523,1524,1525,1526,1527,1528,1529,1530,1531,1532,1762,1534,1535,1536,1537,1538,1539,1609,1541,1542,1543,1544,1545,1546,1547,1548,1549,1550,1551,1552,1553,1554,1555,1556,1557,1558,1763,1562,1563,1565,1566,1568,1569,1571,528,1576"
            Case 53
                stringIDString = "1764,1765,1766,1767,1768"
            Case 54
                stringIDString = "1745,1769,1770"
            Case 55
                stringIDString = "1771,1772"
            Case 56
                stringIDString = "1487,1773,1774,1775,1776,1777,1778,1779,1780,1781"
            Case 57
                stringIDString = "1782,1783"
            Case 58
                stringIDString = "647,1784"
            Case 59
                stringIDString = "1785,1786"
            Case 60
                stringIDString = "755,1787"
            Case 61
                stringIDString = "1788,1789"
            Case 62
                stringIDString = "1790,1791"
            Case 63
                stringIDString = "1792,1793"
            Case 64
                stringIDString = "1794,1795"
            Case 65
                stringIDString = "1796,1797,1798,1799,1800,1801"
            Case 66
                stringIDString = "1802,1803"
            Case 67
                stringIDString = "1804,1805,1806"
            Case 68
                stringIDString = "1807,1808"
            Case 69
                stringIDString = "1809,1810,1796,1797,1798,1799,1800,1801"
            Case 70
                stringIDString = "1811,1812"
            Case 71
                stringIDString = "1813,1814"
            Case 72
                stringIDString = "1815,1816"
            Case 73
                stringIDString = "1817,1818"
            Case 74
                ' Cases 74 to 76 list a single ID, so their result is one text with no comma.
                stringIDString = "1819"
            Case 75
                stringIDString = "828"
            Case 76
                stringIDString = "826"
            Case 77
                stringIDString = "1820,1821"
            Case 78
                stringIDString = "1582,1822"
            Case 79
                stringIDString = "1823,1824"
            Case 80
                stringIDString = "1825,1826,1827,1828,1829"
            Case 81
                stringIDString = "1502,1503,1504,1505,1506,1507,1508,1509,1830,1831,1512,1513,1514,1515,1516,1517,1518,1519,1520,1521,1522,1523,1524,1525,1526,1527,1528,1529,1530,1531,1532,1533,1534,1535,1536,1537,1538,1539,1540,1541,1542,1543,1544,1545,1546,1547,1548,1549,1550,1551,1552,1553,1554,1555,1556,1557,1558,1559,1560,1561,1562,1563,1564,1565,1566,1567,1568,1569,1570,1571,1572,1573,1574,1575,528,1576,1577,1578,1579,1580,1581"
            Case 82
                stringIDString = "1832,1833"
            ' Sets the marker directly and leaves stringIDString empty, so the empty check below
            ' also fires for this path.
            Case Else
                returnedString = "**ERROR**"
        End Select

        ' Treats any case that left the list empty as unknown, in the same way as Case Else.
        If stringIDString = String.Empty Then
            returnedString = "**ERROR**"
        End If

        ' Only a found list reaches GetIndividualComboString, so an unknown combo number never
        ' gets its IDs parsed.
        If returnedString <> "**ERROR**" Then
            returnedString = GetIndividualComboString(stringIDString, comboProgramData)
        End If

        Return returnedString

    End Function

    ''' <summary>
    ''' Resolves each ID of the comma list in order and rejoins the results with commas, so the
    ''' output has one entry per ID. For example, "1487,1500,1501" becomes three texts joined by two
    ''' commas, unless a text itself contains a comma.
    ''' </summary>
    Private Function GetIndividualComboString(ByVal stringID As String, ByVal comboProgramData As String) As String
        Dim stringIDArray As String() = stringID.Split(","c)
        ' Position i of the split data pairs with position i of the ID list. The data is split
        ' even when no ID is -999, and none of the lists in GetComboProgramDataString contains
        ' -999. For those lists, therefore, comboProgramData is split but never read.
        Dim comboProgramDataArray As String() = comboProgramData.Split(","c)

        Dim returnedString As StringBuilder = New StringBuilder()

        For i As Integer = 0 To stringIDArray.Length - 1
            ' The separator depends on how much the builder already holds, not on i. If the first
            ' resolved text is empty, no comma is placed before the second entry.
            If returnedString.Length <> 0 Then
                returnedString.Append(",")
            End If
            ' CInt turns each ID string into a number; the lists hold only digits, so parsing
            ' succeeds. An ID of -999 means "take the caller's value at this position instead of a
            ' looked-up text".
            If CInt(stringIDArray(i)) = -999 Then
                ' If the ID list is longer than comboProgramData's entries, this index runs past
                ' the array's end.
                returnedString.Append(comboProgramDataArray(i))
            Else
                ' Every other ID is resolved through GetMLString, and its result is appended as it
                ' is.
                returnedString.Append(GetMLString(CInt(stringIDArray(i))))
            End If
        Next

        ' Returns the joined entries, or an empty string if every resolved text was empty.
        Return returnedString.ToString()
    End Function

End Class
