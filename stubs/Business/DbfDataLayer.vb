' Stand-in for the FoxPro data provider behind the business-object framework that src/ imports:
' it reads and writes stand-alone table files (dBase/FoxPro .dbf: header, field descriptors,
' records with a deleted flag; character and integer fields) in one registered data folder, and
' understands only the statement forms that the business objects send. Not the provider itself.

Namespace MicroFour.StrataFrame.Business

    Public NotInheritable Class DbfDataLayer

        Private Sub New()
        End Sub

        ''' <summary>The folder that holds the table files, each named after its table.</summary>
        Public Shared Property DataFolder As String

        ''' <summary>Runs "SELECT * FROM table" into the table's columns.</summary>
        Friend Shared Sub Fill(ByVal sql As String, ByVal table As DataTable)
            Dim m As Match = Parse(sql, "^\s*SELECT\s+\*\s+FROM\s+(\w+)\s*$")
            Using file As New DbfTable(m.Groups(1).Value)
                For i As Integer = 0 To file.Count - 1
                    Dim record As Dictionary(Of String, Object) = file.ReadRecord(i)
                    If record Is Nothing Then Continue For
                    Dim row As DataRow = table.NewRow()
                    For Each column As DataColumn In table.Columns
                        row(column) = record(column.ColumnName)
                    Next
                    table.Rows.Add(row)
                Next
            End Using
        End Sub

        ''' <summary>Runs "SELECT MAX(field) FROM table": DBNull when no record is stored.</summary>
        Friend Shared Function ExecuteScalar(ByVal sql As String) As Object
            Dim m As Match = Parse(sql, "^\s*SELECT\s+MAX\s*\(\s*(\w+)\s*\)\s+FROM\s+(\w+)\s*$")
            Dim max As IComparable = Nothing
            Using file As New DbfTable(m.Groups(2).Value)
                For i As Integer = 0 To file.Count - 1
                    Dim record As Dictionary(Of String, Object) = file.ReadRecord(i)
                    If record Is Nothing Then Continue For
                    Dim value As IComparable = CType(record(m.Groups(1).Value), IComparable)
                    If max Is Nothing OrElse value.CompareTo(max) > 0 Then max = value
                Next
            End Using
            Return If(max, DBNull.Value)
        End Function

        ''' <summary>
        ''' Appends the added rows, rewrites the changed ones in place and flags the deleted ones;
        ''' changed and deleted rows are found by their stored key.
        ''' </summary>
        Friend Shared Sub Save(ByVal tableName As String, ByVal table As DataTable, ByVal keyField As String)
            Using file As New DbfTable(tableName)
                For Each row As DataRow In table.Rows
                    Select Case row.RowState
                        Case DataRowState.Added
                            file.Append(row)
                        Case DataRowState.Modified
                            file.WriteRecord(file.Find(keyField, row(keyField, DataRowVersion.Original)), row)
                        Case DataRowState.Deleted
                            file.Delete(file.Find(keyField, row(keyField, DataRowVersion.Original)))
                    End Select
                Next
            End Using
        End Sub

        Private Shared Function Parse(ByVal sql As String, ByVal pattern As String) As Match
            Dim m As Match = Regex.Match(sql, pattern, RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New NotSupportedException("The data layer does not understand this statement: " & sql)
            Return m
        End Function

    End Class

    ''' <summary>One open table file.</summary>
    Friend Class DbfTable
        Implements IDisposable

        Private Class Field
            Public Name As String
            Public Type As Char
            Public Offset As Integer
            Public Length As Integer
        End Class

        Private Shared ReadOnly Ansi As Encoding = Encoding.GetEncoding(1252)
        Private ReadOnly _Stream As FileStream
        Private ReadOnly _Fields As New List(Of Field)
        Private ReadOnly _HeaderLength As Integer
        Private ReadOnly _RecordLength As Integer

        Public Sub New(ByVal tableName As String)
            _Stream = New FileStream(Path.Combine(DbfDataLayer.DataFolder, tableName & ".dbf"), FileMode.Open)
            Dim header As Byte() = Me.Read(0, 32)
            Me.Count = BitConverter.ToInt32(header, 4)
            _HeaderLength = BitConverter.ToInt16(header, 8)
            _RecordLength = BitConverter.ToInt16(header, 10)
            header = Me.Read(0, _HeaderLength)
            ' Field descriptors of 32 bytes follow the header until the 0x0D terminator; the
            ' record starts with its deleted flag, so the first field is at offset 1.
            Dim offset As Integer = 1
            Dim position As Integer = 32
            While header(position) <> &HD
                Dim field As New Field With {.Name = Ansi.GetString(header, position, 11).TrimEnd(ChrW(0)), .Type = ChrW(header(position + 11)), .Offset = offset, .Length = header(position + 16)}
                _Fields.Add(field)
                offset += field.Length
                position += 32
            End While
        End Sub

        ''' <summary>The number of records, deleted ones included.</summary>
        Public Property Count As Integer

        ''' <summary>The values of record i by field name, or Nothing when it is flagged deleted.</summary>
        Public Function ReadRecord(ByVal i As Integer) As Dictionary(Of String, Object)
            Dim record As Byte() = Me.Read(_HeaderLength + i * _RecordLength, _RecordLength)
            If record(0) = AscW("*"c) Then Return Nothing
            Dim values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each field As Field In _Fields
                Select Case field.Type
                    Case "I"c
                        values(field.Name) = BitConverter.ToInt32(record, field.Offset)
                    Case "C"c
                        values(field.Name) = Ansi.GetString(record, field.Offset, field.Length).TrimEnd()
                    Case Else
                        Throw New NotSupportedException("Field " & field.Name & " has a type the data layer does not read: " & field.Type)
                End Select
            Next
            Return values
        End Function

        Public Sub WriteRecord(ByVal i As Integer, ByVal row As DataRow)
            Dim record(_RecordLength - 1) As Byte
            record(0) = AscW(" "c)
            For Each field As Field In _Fields
                If field.Type = "I"c Then
                    BitConverter.GetBytes(CInt(row(field.Name))).CopyTo(record, field.Offset)
                Else
                    Ansi.GetBytes(CStr(row(field.Name)).PadRight(field.Length).Substring(0, field.Length)).CopyTo(record, field.Offset)
                End If
            Next
            Me.Write(_HeaderLength + i * _RecordLength, record)
        End Sub

        ''' <summary>Writes the row after the last record, with the end-of-file mark, and counts it.</summary>
        Public Sub Append(ByVal row As DataRow)
            Me.WriteRecord(Me.Count, row)
            Me.Count += 1
            Me.Write(_HeaderLength + Me.Count * _RecordLength, New Byte() {&H1A})
            Me.Write(4, BitConverter.GetBytes(Me.Count))
            Me.Write(1, New Byte() {CByte(Date.Today.Year - 1900), CByte(Date.Today.Month), CByte(Date.Today.Day)})
        End Sub

        Public Sub Delete(ByVal i As Integer)
            Me.Write(_HeaderLength + i * _RecordLength, New Byte() {AscW("*"c)})
        End Sub

        ''' <summary>The number of the stored record whose key field holds the key.</summary>
        Public Function Find(ByVal keyField As String, ByVal key As Object) As Integer
            For i As Integer = 0 To Me.Count - 1
                Dim record As Dictionary(Of String, Object) = Me.ReadRecord(i)
                If record IsNot Nothing AndAlso record(keyField).Equals(key) Then Return i
            Next
            Throw New DBConcurrencyException("No stored record of the table has the key " & key.ToString() & ".")
        End Function

        Private Function Read(ByVal position As Integer, ByVal length As Integer) As Byte()
            Dim bytes(length - 1) As Byte
            _Stream.Position = position
            _Stream.Read(bytes, 0, length)
            Return bytes
        End Function

        Private Sub Write(ByVal position As Integer, ByVal bytes As Byte())
            _Stream.Position = position
            _Stream.Write(bytes, 0, bytes.Length)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _Stream.Dispose()
        End Sub

    End Class

End Namespace
