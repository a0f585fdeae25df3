' Stand-in for ADO (ADODB), which reaches the Access engine and can't be had here. It holds only the
' members that PPropLib3's GetData calls, and reads a plain-text database file:
'   a line "[TableName]" starts a table; each following line is one record, its fields separated by
'   tabs; an empty field is Null (DBNull), as in an Access table. The field count of a table is the
'   largest count of its records.

''' <summary>Opens the plain-text database named by the connection string's Data source.</summary>
Public Class Connection
    Friend Tables As New Dictionary(Of String, List(Of String()))(StringComparer.OrdinalIgnoreCase)

    Public Sub Open(ConnectionString As String)
        Dim fName As String = Nothing
        For Each part As String In ConnectionString.Split(";"c)
            Dim kv() As String = part.Split(New Char() {"="c}, 2)
            If kv.Length = 2 AndAlso kv(0).Trim().Equals("Data source", StringComparison.OrdinalIgnoreCase) Then fName = kv(1).Trim()
        Next
        If String.IsNullOrEmpty(fName) Then Throw New ArgumentException("Data source がありません")
        fName = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, fName)
        If Not File.Exists(fName) Then Throw New FileNotFoundException("データベースが見つかりません: " & fName, fName)
        Dim rows As List(Of String()) = Nothing
        For Each line As String In File.ReadAllLines(fName)
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                rows = New List(Of String())
                Tables(line.Substring(1, line.Length - 2)) = rows
            ElseIf rows IsNot Nothing AndAlso line <> "" Then
                rows.Add(line.Split(ControlChars.Tab))
            End If
        Next
    End Sub

    Public Sub Close()
        Tables.Clear()
    End Sub
End Class

''' <summary>The field collection; GetData reads only its Count.</summary>
Public Class Fields
    Public Property Count As Integer
End Class

''' <summary>Holds every record of the table that "SELECT * FROM [name]" names.</summary>
Public Class Recordset
    Private rows As List(Of String())

    Public Property CursorLocation As Integer
    Public ReadOnly Property Fields As New Fields

    Public ReadOnly Property RecordCount As Integer
        Get
            Return rows.Count
        End Get
    End Property

    Public Sub Open(Source As String, ActiveConnection As Connection)
        Dim i As Integer = Source.IndexOf("["c), j As Integer = Source.LastIndexOf("]"c)
        Dim name As String = Source.Substring(i + 1, j - i - 1).Replace("]]", "]")
        If Not ActiveConnection.Tables.TryGetValue(name, rows) Then
            Throw New InvalidOperationException("テーブル '" & name & "' が見つかりません")
        End If
        Fields.Count = 0
        For Each r As String() In rows
            Fields.Count = Math.Max(Fields.Count, r.Length)
        Next
    End Sub

    ''' <summary>All records as an array indexed (field, record).</summary>
    Public Function GetRows() As Object(,)
        Dim a(Fields.Count - 1, rows.Count - 1) As Object
        For r As Integer = 0 To rows.Count - 1
            For f As Integer = 0 To Fields.Count - 1
                If f < rows(r).Length AndAlso rows(r)(f) <> "" Then a(f, r) = rows(r)(f) Else a(f, r) = DBNull.Value
            Next
        Next
        Return a
    End Function
End Class
