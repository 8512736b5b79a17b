Imports System.Data.Common
Imports System.Data.Metadata.Edm
Imports System.Data.Objects.DataClasses
Imports System.Reflection

' The relationships that the navigation properties of Person, Test and Result name.
<Assembly: EdmSchema()>
<Assembly: EdmRelationship("BelrirelMainModel", "FK_People_Tests", "People", RelationshipMultiplicity.One, GetType(Person), "Tests", RelationshipMultiplicity.Many, GetType(Test))>
<Assembly: EdmRelationship("BelrirelMainModel", "FK_Tests_Results", "Tests", RelationshipMultiplicity.One, GetType(Test), "Results", RelationshipMultiplicity.Many, GetType(Result))>

''' <summary>
''' The BelrirelMain data on plain ADO.NET. The connection string reads "provider|provider connection
''' string"; the provider comes from DbProviderFactories. A database file that does not exist yet is
''' created from BelrirelMain.sql. Each query reads its table again; a row read before keeps its object
''' and the values set on it. People, Tests and Results are read together, so person.Tests and
''' test.Results hold the rows the database holds.
''' </summary>
Public Class Context

    ''' <summary>
    ''' Pairs a tracked object with a snapshot of its column values, in ColumnsOf order, taken when
    ''' it was last read or saved; SaveChanges compares against it and finds the row by the
    ''' snapshot's key values.
    ''' </summary>
    Private Class Entry
        Public Entity As EntityObject
        Public Values As Object()
    End Class

    Private ReadOnly _factory As DbProviderFactory
    Private ReadOnly _connectionString As String
    ''' <summary>
    ''' Per type, the tracked rows keyed by KeyOf of their key columns, so one database row maps to
    ''' one object.
    ''' </summary>
    Private ReadOnly _entries As New Dictionary(Of Type, Dictionary(Of String, Entry))
    Private ReadOnly _added As New List(Of EntityObject)
    Private ReadOnly _deleted As New List(Of EntityObject)

    Public Sub New(ByVal connectionString As String)
        ' Splitting only at the first "|" lets the provider connection string itself contain "|";
        ' a string with no "|" makes parts(1) throw.
        Dim parts = connectionString.Split(New Char() {"|"c}, 2)
        _factory = DbProviderFactories.GetFactory(parts(0))
        _connectionString = parts(1)
        For Each type In {GetType(Person), GetType(Test), GetType(Result), GetType(Resource)}
            _entries.Add(type, New Dictionary(Of String, Entry))
        Next
        People = New EntityTable(Of Person)(Me)
        Tests = New EntityTable(Of Test)(Me)
        Results = New EntityTable(Of Result)(Me)
        Resources = New EntityTable(Of Resource)(Me)

        Dim builder = _factory.CreateConnectionStringBuilder()
        builder.ConnectionString = _connectionString
        Dim file = If(builder.ContainsKey("Data Source"), CStr(builder("Data Source")), "")
        If file <> "" AndAlso Not IO.File.Exists(file) Then
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.GetFullPath(file)))
            ' The schema comes from the embedded resource named exactly BelrirelMain.sql and is
            ' run as a single command.
            Using connection = Open(), schema As New IO.StreamReader(GetType(Context).Assembly.GetManifestResourceStream("BelrirelMain.sql"))
                Execute(connection, Nothing, schema.ReadToEnd())
            End Using
        End If
    End Sub

    Public ReadOnly Property People As EntityTable(Of Person)
    Public ReadOnly Property Tests As EntityTable(Of Test)
    Public ReadOnly Property Results As EntityTable(Of Result)
    Public ReadOnly Property Resources As EntityTable(Of Resource)

    Public Sub AddToTests(ByVal test As Test)
        Tests.AddObject(test)
    End Sub

    ''' <summary>Marks a row that was read for removal at the next SaveChanges.</summary>
    Public Sub DeleteObject(ByVal entity As EntityObject)
        If Not _deleted.Contains(entity) Then _deleted.Add(entity)
    End Sub

    ''' <summary>
    ''' Writes in one transaction the added objects, the removed rows, the Tests and Results added through person.Tests
    ''' and test.Results, and every changed field. Returns the number of rows written.
    ''' </summary>
    Public Function SaveChanges() As Integer
        Dim inserted As New List(Of EntityObject)
        Dim changed As New List(Of Entry)
        ' If a statement throws, the transaction is disposed uncommitted and the bookkeeping after
        ' the Using is skipped, so _added, _deleted and the snapshots stay as they were.
        Using connection = Open(), transaction = connection.BeginTransaction()
            For Each person In Pending(Enumerable.Empty(Of Person)())
                Insert(connection, transaction, person, inserted)
            Next
            ' People go first so a new person's generated Id exists before SetForeignKey copies it
            ' into PersonId, and tests go before results for the same reason; tests reached only
            ' through a person's Tests are found here without AddObject.
            For Each test In Pending(Tracked(Of Person)().Concat(inserted.OfType(Of Person)()).SelectMany(Function(p) p.Tests))
                SetForeignKey(test)
                Insert(connection, transaction, test, inserted)
            Next
            For Each result In Pending(Tracked(Of Test)().Concat(inserted.OfType(Of Test)()).SelectMany(Function(t) t.Results))
                SetForeignKey(result)
                Insert(connection, transaction, result, inserted)
            Next
            For Each resource In Pending(Enumerable.Empty(Of Resource)())
                Insert(connection, transaction, resource, inserted)
            Next
            ' Results go before their tests and tests before their people, as the foreign keys ask.
            For Each entity In _deleted.OrderBy(Function(e) Array.IndexOf({GetType(Result), GetType(Test), GetType(Person), GetType(Resource)}, e.GetType()))
                Dim type = entity.GetType()
                Execute(connection, transaction, String.Format("DELETE FROM {0} WHERE {1}", TableName(type), String.Join(" AND ", _keys(type).Select(Function(k, i) ColumnsOf(type)(k).Name & " = @p" & i))),
                        _keys(type).Select(Function(k) ValuesOf(entity)(k)).ToArray())
                ' Dropping the entry keeps the update pass below from writing the row just
                ' deleted.
                _entries(type).Remove(KeyOf(type, ValuesOf(entity)))
            Next
            ' Rows inserted in this save are not tracked yet, so they are skipped here;
            ' SetForeignKey runs first so a test or result moved to another parent gets the new Id
            ' and counts as changed.
            For Each entry In _entries.Values.SelectMany(Function(d) d.Values).ToList()
                SetForeignKey(entry.Entity)
                ' SequenceEqual compares the boxed values with Equals, so a field set back to its
                ' snapshot value is not written.
                If Not entry.Values.SequenceEqual(ValuesOf(entry.Entity)) Then
                    Update(connection, transaction, entry)
                    changed.Add(entry)
                End If
            Next
            transaction.Commit()
        End Using

        _added.Clear()
        Dim deleted = _deleted.Count
        ' Removed rows leave their parents' collections, so a later save does not write them again.
        For Each test In _deleted.OfType(Of Test)().Where(Function(t) t.Person IsNot Nothing)
            test.Person.Tests.Remove(test)
        Next
        For Each result In _deleted.OfType(Of Result)().Where(Function(r) r.Test IsNot Nothing)
            result.Test.Results.Remove(result)
        Next
        _deleted.Clear()
        ' Each changed row is re-keyed: the entry under its snapshot key is removed and Track
        ' stores a fresh snapshot, so later saves compare against the saved values and find a
        ' changed key under its new value.
        For Each entry In changed
            _entries(entry.Entity.GetType()).Remove(KeyOf(entry.Entity.GetType(), entry.Values))
            Track(entry.Entity)
        Next
        inserted.ForEach(AddressOf Track)
        ' Inserted tests and results that were never put into a parent's collection are attached
        ' here by PersonId and TestId.
        Join(inserted.OfType(Of Test)(), inserted.OfType(Of Result)())
        ' Each DELETE counts as one row, whether or not it matched one.
        Return inserted.Count + deleted + changed.Count
    End Function

    Friend Sub AddObject(ByVal entity As EntityObject)
        ' An object already listed is ignored, and Pending skips any that is already tracked, so
        ' adding a row that was read inserts nothing.
        If Not _added.Contains(entity) Then _added.Add(entity)
    End Sub

    Friend Function Load(Of T As EntityObject)() As List(Of T)
        Using connection = Open()
            ' The other three types are always read together so Join can link children to parents
            ' before any list is returned.
            If GetType(T) Is GetType(Resource) Then Return Read(Of T)(connection)
            Dim people = Read(Of Person)(connection)
            Dim tests = Read(Of Test)(connection)
            Dim results = Read(Of Result)(connection)
            Join(tests, results)
            ' Casting through Object is needed because List(Of Person) does not convert to List(Of
            ' T) at compile time; at run time T is Person here.
            If GetType(T) Is GetType(Person) Then Return CType(CObj(people), List(Of T))
            If GetType(T) Is GetType(Test) Then Return CType(CObj(tests), List(Of T))
            Return CType(CObj(results), List(Of T))
        End Using
    End Function

    Private Function Read(Of T As EntityObject)(ByVal connection As DbConnection) As List(Of T)
        Dim columns = ColumnsOf(GetType(T))
        Dim rows As New List(Of T)
        Using command = CreateCommand(connection, Nothing, String.Format("SELECT {0} FROM {1} ORDER BY rowid", String.Join(", ", columns.Select(Function(c) c.Name)), TableName(GetType(T)))),
              reader = command.ExecuteReader()
            While reader.Read()
                ' NULL becomes Nothing; other values are converted with the invariant culture to
                ' the property type, or to the type a Nullable wraps, so a different numeric type
                ' from the provider still fits the property.
                Dim values = columns.Select(Function(c, i) If(reader.IsDBNull(i), Nothing, Convert.ChangeType(reader.GetValue(i), If(Nullable.GetUnderlyingType(c.PropertyType), c.PropertyType), Globalization.CultureInfo.InvariantCulture))).ToArray()
                Dim entry As Entry = Nothing
                ' A key already tracked yields the tracked object; the values just read are
                ' dropped and its snapshot is not refreshed, so SaveChanges still compares against
                ' the earlier values.
                If Not _entries(GetType(T)).TryGetValue(KeyOf(GetType(T), values), entry) Then
                    Dim entity = Activator.CreateInstance(Of T)()
                    For i = 0 To columns.Length - 1
                        columns(i).SetValue(entity, values(i))
                    Next
                    entry = Track(entity)
                End If
                rows.Add(CType(entry.Entity, T))
            End While
        End Using
        Return rows
    End Function

    ''' <summary>Puts each test into its person's Tests and each result into its test's Results where not there yet.</summary>
    Private Sub Join(ByVal tests As IEnumerable(Of Test), ByVal results As IEnumerable(Of Result))
        ' Only unattached tests are placed, so a repeated load adds none twice; a test whose
        ' PersonId matches no tracked person stays unattached, which is why Load reads people
        ' before joining.
        For Each test In tests.Where(Function(t) t.Person Is Nothing)
            Dim person = Find(Of Person)(test.PersonId)
            If person IsNot Nothing Then person.Tests.Add(test)
        Next
        For Each result In results.Where(Function(r) r.Test Is Nothing)
            Dim test = Find(Of Test)(result.TestId)
            If test IsNot Nothing Then test.Results.Add(result)
        Next
    End Sub

    Private Shared Sub SetForeignKey(ByVal entity As EntityObject)
        Dim test = TryCast(entity, Test)
        ' The navigation property wins: with a Person set, PersonId is overwritten by that
        ' person's Id.
        If test IsNot Nothing AndAlso test.Person IsNot Nothing Then test.PersonId = test.Person.Id
        Dim result = TryCast(entity, Result)
        If result IsNot Nothing AndAlso result.Test IsNot Nothing Then result.TestId = result.Test.Id
    End Sub

    Private Sub Insert(ByVal connection As DbConnection, ByVal transaction As DbTransaction, ByVal entity As EntityObject, ByVal inserted As List(Of EntityObject))
        Dim type = entity.GetType()
        ' Types other than Resource get their Id from the database: the Id column is left out and
        ' read back with last_insert_rowid on the same connection and transaction, while a
        ' Resource is written with all its columns as they stand.
        Dim generated = type IsNot GetType(Resource)
        Dim columns = ColumnsOf(type).Where(Function(c) Not (generated AndAlso c.Name = "Id")).ToArray()
        Execute(connection, transaction, String.Format("INSERT INTO {0} ({1}) VALUES ({2})", TableName(type), String.Join(", ", columns.Select(Function(c) c.Name)), String.Join(", ", columns.Select(Function(c, i) "@p" & i))),
                columns.Select(Function(c) c.GetValue(entity)).ToArray())
        If generated Then
            Using command = CreateCommand(connection, transaction, "SELECT last_insert_rowid()")
                type.GetProperty("Id").SetValue(entity, CInt(command.ExecuteScalar()))
            End Using
        End If
        inserted.Add(entity)
    End Sub

    Private Sub Update(ByVal connection As DbConnection, ByVal transaction As DbTransaction, ByVal entry As Entry)
        Dim type = entry.Entity.GetType()
        Dim columns = ColumnsOf(type)
        Dim keys = _keys(type)
        ' Columns fill @p0 to @p(n-1) and the keys follow, matched against the snapshot so a
        ' changed key still finds its old row; three columns with the key first give "SET A = @p0,
        ' B = @p1, C = @p2 WHERE A = @p3".
        Execute(connection, transaction, String.Format("UPDATE {0} SET {1} WHERE {2}", TableName(type),
                                                       String.Join(", ", columns.Select(Function(c, i) c.Name & " = @p" & i)),
                                                       String.Join(" AND ", keys.Select(Function(k, i) columns(k).Name & " = @p" & (columns.Length + i)))),
                ValuesOf(entry.Entity).Concat(keys.Select(Function(k) entry.Values(k))).ToArray())
    End Sub

    Private Function Pending(Of T As EntityObject)(ByVal reached As IEnumerable(Of T)) As List(Of T)
        ' Candidates are the added objects of this type plus those reached through parents;
        ' tracked ones are dropped, and Distinct stops an object that is both added and reached
        ' from being inserted twice.
        Return _added.OfType(Of T)().Concat(reached).Where(Function(e) Not IsTracked(e)).Distinct().ToList()
    End Function

    Private Function Tracked(Of T As EntityObject)() As IEnumerable(Of T)
        Return _entries(GetType(T)).Values.Select(Function(e) CType(e.Entity, T)).ToList()
    End Function

    Private Function Track(ByVal entity As EntityObject) As Entry
        Dim entry As New Entry With {.Entity = entity, .Values = ValuesOf(entity)}
        _entries(entity.GetType())(KeyOf(entity.GetType(), entry.Values)) = entry
        Return entry
    End Function

    Private Function IsTracked(ByVal entity As EntityObject) As Boolean
        Dim entry As Entry = Nothing
        ' Only the very object stored under its current key counts; another object with the same
        ' key values is untracked and would be inserted.
        Return _entries(entity.GetType()).TryGetValue(KeyOf(entity.GetType(), ValuesOf(entity)), entry) AndAlso entry.Entity Is entity
    End Function

    Private Function Find(Of T As EntityObject)(ByVal id As Integer) As T
        Dim entry As Entry = Nothing
        ' The Id as text equals KeyOf for a type with one key column: Id 7 gives "7".
        Return If(_entries(GetType(T)).TryGetValue(CStr(id), entry), CType(entry.Entity, T), Nothing)
    End Function

    Private Shared Function TableName(ByVal type As Type) As String
        Return If(type Is GetType(Person), "People", type.Name & "s")
    End Function

    ''' <summary>
    ''' Columns are the properties marked EdmScalarPropertyAttribute, in a reflection order fixed
    ''' once here; Entry.Values, _keys and every parameter list index into these same arrays.
    ''' </summary>
    Private Shared ReadOnly _columns As Dictionary(Of Type, PropertyInfo()) = {GetType(Person), GetType(Test), GetType(Result), GetType(Resource)}.ToDictionary(
        Function(type) type, Function(type) type.GetProperties().Where(Function(p) p.IsDefined(GetType(EdmScalarPropertyAttribute), False)).ToArray())

    ''' <summary>
    ''' Holds indices into the _columns arrays of the EntityKeyProperty columns; it must stay below
    ''' _columns, since Shared fields initialise in textual order and _columns would otherwise still
    ''' be Nothing.
    ''' </summary>
    Private Shared ReadOnly _keys As Dictionary(Of Type, Integer()) = _columns.ToDictionary(
        Function(c) c.Key, Function(c) Enumerable.Range(0, c.Value.Length).Where(Function(i) c.Value(i).GetCustomAttribute(Of EdmScalarPropertyAttribute)().EntityKeyProperty).ToArray())

    Private Shared Function ColumnsOf(ByVal type As Type) As PropertyInfo()
        Return _columns(type)
    End Function

    Private Shared Function ValuesOf(ByVal entity As EntityObject) As Object()
        Return ColumnsOf(entity.GetType()).Select(Function(c) c.GetValue(entity)).ToArray()
    End Function

    Private Shared Function KeyOf(ByVal type As Type, ByVal values As Object()) As String
        ' The null-character separator keeps composite keys distinct: ("1","23") and ("12","3")
        ' give different strings; a Nothing value gives an empty part.
        Return String.Join(vbNullChar, _keys(type).Select(Function(i) CStr(values(i))))
    End Function

    Private Function Open() As DbConnection
        Dim connection = _factory.CreateConnection()
        connection.ConnectionString = _connectionString
        connection.Open()
        ' SQLite enforces foreign keys only on connections that turn them on, so every connection
        ' runs this, and with it on SaveChanges must delete children before parents.
        Execute(connection, Nothing, "PRAGMA foreign_keys = ON")
        Return connection
    End Function

    Private Shared Sub Execute(ByVal connection As DbConnection, ByVal transaction As DbTransaction, ByVal sql As String, ParamArray values As Object())
        Using command = CreateCommand(connection, transaction, sql, values)
            command.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function CreateCommand(ByVal connection As DbConnection, ByVal transaction As DbTransaction, ByVal sql As String, ParamArray values As Object()) As DbCommand
        Dim command = connection.CreateCommand()
        command.Transaction = transaction
        command.CommandText = sql
        For i = 0 To values.Length - 1
            Dim parameter = command.CreateParameter()
            parameter.ParameterName = "@p" & i
            ' Nothing is sent as DBNull.Value so the database receives NULL; the @p names match
            ' those the SQL strings are built with.
            parameter.Value = If(values(i), DBNull.Value)
            command.Parameters.Add(parameter)
        Next
        Return command
    End Function

End Class

''' <summary>One table of the Context: a query over its rows, and AddObject for new ones.</summary>
Public Class EntityTable(Of T As EntityObject)
    Implements IEnumerable(Of T)

    Private ReadOnly _context As Context

    Friend Sub New(ByVal context As Context)
        _context = context
    End Sub

    Public Sub AddObject(ByVal entity As T)
        _context.AddObject(entity)
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
        ' The enumerator walks a new list from Load, so AddObject or SaveChanges during a loop
        ' does not change the list being walked.
        Return _context.Load(Of T)().GetEnumerator()
    End Function

    Private Function GetUntypedEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
