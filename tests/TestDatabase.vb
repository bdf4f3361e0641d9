Imports Logic.NET.Shared
Imports LogicADONET

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A new SQLite database made from Schema.sql, set as the program's DbLogicDb.</summary>
Module TestDatabase
    ''' <summary>
    ''' Each call opens a new SQLite database in a temp file and replaces the global DbLogicDb.
    ''' Parallel tests are switched off because every test shares that one global.
    ''' </summary>
    Public Sub NewDatabase()
        DbLogicDb = New ClsLogicDb("Data Source=" & IO.Path.GetTempFileName(), "Mono.Data.Sqlite")
        ' Splitting on ";" means no statement in Schema.sql may contain a semicolon in its text.
        ' Blank pieces are skipped.
        For Each VarStatement As String In IO.File.ReadAllText("Schema.sql").Split(";"c)
            If VarStatement.Trim <> "" Then DbLogicDb.ExecuteScaler(VarStatement)
        Next
    End Sub

    ''' <summary>
    ''' Values pair with the comma-separated names by position. Extra values are ignored, and too
    ''' few values throw.
    ''' </summary>
    Public Sub AddRow(ByVal paraTableName As String, ByVal paraColumns As String, ParamArray paraValues() As Object)
        DbLogicDb.InsertRecord(paraTableName)
        Dim VarColumns() As String = paraColumns.Split(","c)
        For VarI As Integer = 0 To VarColumns.Length - 1
            DbLogicDb.SetFieldValue(VarColumns(VarI), paraValues(VarI))
        Next
        DbLogicDb.Update()
    End Sub
End Module
