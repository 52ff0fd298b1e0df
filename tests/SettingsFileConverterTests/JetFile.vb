Imports System.IO
Imports System.Text

''' <summary>
''' Writes a small Access (Jet 4) database file: the old data-file format that the converter reads.
''' Nothing on this machine writes Jet files, so the tests make their old-format files with this:
''' one table-definition page and one data page per table (text, long and yes/no-as-long columns,
''' no indexes), the MSysObjects catalog on page 2 and the page usage maps the readers follow.
''' </summary>
Friend Class JetFile

    Private Const PAGE_SIZE As Integer = 4096

    Friend Class Table
        Public Name As String
        ''' <summary>Column names; a name ending in "#" holds a Long, one ending in "~" (always empty) a long binary, any other text.</summary>
        Public Columns As String()
        Public Rows As New List(Of Object())
    End Class

    Private ReadOnly _pages As New List(Of Byte())

    ''' <summary>Writes the tables into a new Jet 4 file.</summary>
    Public Shared Sub Write(fileName As String, tables As IList(Of Table))
        Dim jet As New JetFile
        ' Page 0 header, page 1 the usage maps, page 2 the catalog table, page 3 its rows, then a
        ' definition page and a data page for each table.
        Dim catalog As New Table With {.Name = "MSysObjects", .Columns = {"Id#", "ParentId#", "Name", "Type#", "Flags#", "LvProp~"}}
        For i As Integer = 0 To tables.Count - 1
            catalog.Rows.Add(New Object() {4 + i * 2, 0, tables(i).Name, 1, 0, Nothing})
        Next
        jet._pages.Add(HeaderPage())
        jet._pages.Add(Nothing)
        Dim maps As New List(Of Byte())
        jet.AddTable(catalog, 2, maps, &H53)
        For i As Integer = 0 To tables.Count - 1
            jet.AddTable(tables(i), 4 + i * 2, maps, &H4E)
        Next
        jet._pages(1) = DataPage(0, maps)
        Using fs As FileStream = File.Create(fileName)
            For Each page As Byte() In jet._pages
                fs.Write(page, 0, PAGE_SIZE)
            Next
        End Using
    End Sub

    Private Sub AddTable(table As Table, tdefPage As Integer, maps As List(Of Byte()), tableType As Byte)
        Dim map(5 + 7) As Byte
        map(5 + (tdefPage + 1) \ 8) = CByte(1 << ((tdefPage + 1) Mod 8))
        maps.Add(map)
        Dim mapPointer As Integer = (1 << 8) Or (maps.Count - 1)

        Dim numCols As Integer = table.Columns.Length
        Dim numVar As Integer = table.Columns.Count(Function(c) Not c.EndsWith("#"))
        Dim tdef(PAGE_SIZE - 1) As Byte
        tdef(0) = 2 : tdef(1) = 1
        PutInt32(tdef, 16, table.Rows.Count)
        tdef(40) = tableType
        PutInt16(tdef, 41, numCols)
        PutInt16(tdef, 43, numVar)
        PutInt16(tdef, 45, numCols)
        PutInt32(tdef, 55, mapPointer)
        PutInt32(tdef, 59, mapPointer)
        Dim pos As Integer = 63
        Dim fixedOffset As Integer = 0
        Dim varIndex As Integer = 0
        For c As Integer = 0 To numCols - 1
            Dim isLong As Boolean = table.Columns(c).EndsWith("#")
            tdef(pos) = If(isLong, CByte(4), If(table.Columns(c).EndsWith("~"), CByte(11), CByte(10)))
            PutInt16(tdef, pos + 5, c)
            PutInt16(tdef, pos + 9, c)
            If isLong Then
                tdef(pos + 15) = 3
                PutInt16(tdef, pos + 21, fixedOffset)
                PutInt16(tdef, pos + 23, 4)
                fixedOffset += 4
            Else
                PutInt16(tdef, pos + 7, varIndex)
                PutInt16(tdef, pos + 11, &H409)
                tdef(pos + 15) = 2
                PutInt16(tdef, pos + 23, 510)
                varIndex += 1
            End If
            pos += 25
        Next
        For Each column As String In table.Columns
            Dim name As Byte() = Encoding.Unicode.GetBytes(column.TrimEnd("#"c, "~"c))
            PutInt16(tdef, pos, name.Length)
            Array.Copy(name, 0, tdef, pos + 2, name.Length)
            pos += 2 + name.Length
        Next
        PutInt16(tdef, pos, &HFFFF)
        PutInt32(tdef, 8, pos + 2 - 8)
        PutInt16(tdef, 2, PAGE_SIZE - pos - 2 - 8)

        Dim rows As New List(Of Byte())
        For Each values As Object() In table.Rows
            rows.Add(RowBytes(table.Columns, values, numVar))
        Next
        _pages.Add(tdef)
        _pages.Add(DataPage(tdefPage, rows))
    End Sub

    ''' <summary>
    ''' A Jet 4 row: column count, fixed columns, variable columns, then (read backwards from the
    ''' end) the null mask, the variable column count and the variable column offsets with the end
    ''' of data.
    ''' </summary>
    Private Shared Function RowBytes(columns As String(), values As Object(), numVar As Integer) As Byte()
        Dim fixedPart As New List(Of Byte)
        Dim varPart As New List(Of Byte)
        Dim varOffsets As New List(Of Integer)
        Dim nullMask((columns.Length + 7) \ 8 - 1) As Byte
        For c As Integer = 0 To columns.Length - 1
            If values(c) IsNot Nothing Then nullMask(c \ 8) = nullMask(c \ 8) Or CByte(1 << (c Mod 8))
            If columns(c).EndsWith("#") Then
                fixedPart.AddRange(BitConverter.GetBytes(If(values(c) Is Nothing, 0, Convert.ToInt32(values(c)))))
            Else
                varOffsets.Add(varPart.Count)
                If values(c) IsNot Nothing Then varPart.AddRange(Encoding.Unicode.GetBytes(values(c).ToString()))
            End If
        Next
        Dim row As New List(Of Byte)(BitConverter.GetBytes(CShort(columns.Length)))
        row.AddRange(fixedPart)
        Dim varStart As Integer = row.Count
        row.AddRange(varPart)
        Dim tail As New List(Of Byte)(BitConverter.GetBytes(CShort(varStart + varPart.Count)))
        For i As Integer = varOffsets.Count - 1 To 0 Step -1
            tail.AddRange(BitConverter.GetBytes(CShort(varStart + varOffsets(i))))
        Next
        row.AddRange(tail)
        row.AddRange(BitConverter.GetBytes(CShort(numVar)))
        row.AddRange(nullMask)
        Return row.ToArray()
    End Function

    ''' <summary>A data page of the table whose definition is at tdefPage, rows from the page end down.</summary>
    Private Shared Function DataPage(tdefPage As Integer, rows As List(Of Byte())) As Byte()
        Dim page(PAGE_SIZE - 1) As Byte
        page(0) = 1 : page(1) = 1
        PutInt32(page, 4, tdefPage)
        PutInt16(page, 12, rows.Count)
        Dim rowEnd As Integer = PAGE_SIZE
        For i As Integer = 0 To rows.Count - 1
            rowEnd -= rows(i).Length
            Array.Copy(rows(i), 0, page, rowEnd, rows(i).Length)
            PutInt16(page, 14 + i * 2, rowEnd)
        Next
        PutInt16(page, 2, rowEnd - (14 + rows.Count * 2))
        Return page
    End Function

    ''' <summary>Page 0: the Jet 4 signature and version, its fixed header part RC4-masked.</summary>
    Private Shared Function HeaderPage() As Byte()
        Dim page(PAGE_SIZE - 1) As Byte
        page(1) = 1
        Dim signature As Byte() = Encoding.ASCII.GetBytes("Standard Jet DB")
        Array.Copy(signature, 0, page, 4, signature.Length)
        page(&H14) = 1
        Dim plain(127) As Byte
        PutInt16(plain, &H3C - &H18, 1252)
        PutInt16(plain, &H6E - &H18, &H409)
        Dim masked As Byte() = Rc4(New Byte() {&HC7, &HDA, &H39, &H6B}, plain)
        Array.Copy(masked, 0, page, &H18, masked.Length)
        Return page
    End Function

    Private Shared Function Rc4(key As Byte(), data As Byte()) As Byte()
        Dim s(255) As Integer
        For i As Integer = 0 To 255 : s(i) = i : Next
        Dim j As Integer = 0
        For i As Integer = 0 To 255
            j = (j + s(i) + key(i Mod key.Length)) And 255
            Dim t As Integer = s(i) : s(i) = s(j) : s(j) = t
        Next
        Dim result(data.Length - 1) As Byte
        Dim x As Integer = 0, y As Integer = 0
        For k As Integer = 0 To data.Length - 1
            x = (x + 1) And 255
            y = (y + s(x)) And 255
            Dim t As Integer = s(x) : s(x) = s(y) : s(y) = t
            result(k) = CByte(data(k) Xor s((s(x) + s(y)) And 255))
        Next
        Return result
    End Function

    Private Shared Sub PutInt16(buffer As Byte(), offset As Integer, value As Integer)
        buffer(offset) = CByte(value And 255)
        buffer(offset + 1) = CByte((value >> 8) And 255)
    End Sub

    Private Shared Sub PutInt32(buffer As Byte(), offset As Integer, value As Integer)
        BitConverter.GetBytes(value).CopyTo(buffer, offset)
    End Sub
End Class
