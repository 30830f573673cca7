' Stand-in for ADOX, the "Microsoft ADO Ext. for DDL and Security" COM library, which Mono cannot
' create. File.vb (Dbcreate, TblUpdate1, TblUpdate2) builds and alters estimate files with it. An
' estimate file (.sdfc) is an SQLite database here, as in the OleDb stand-in, so this catalog works
' on that file through Mono.Data.Sqlite: Catalog.Create makes an empty file (failing if it exists),
' Tables.Append runs CREATE TABLE, Tables.Delete DROP TABLE, setting Table.Name renames the table,
' Columns.Append on a table in the catalog adds the column, and Keys.Append gives the table its
' primary key (SQLite cannot add one to a table, so the table is rebuilt with it).
' Declared types (what Mono.Data.Sqlite hands back in a Fill): adInteger INT (Int32), an
' Autoincrement column INTEGER PRIMARY KEY AUTOINCREMENT (Int64), adVarWChar(n) NVARCHAR(n)
' (String), adBoolean BOOLEAN (Boolean), adSingle REAL (Single), adDate DATETIME (DateTime).
' Like a Jet Yes/No field, a BOOLEAN column never holds NULL: a NULL written to it is stored as
' False. Other columns accept NULL whether or not Nullable is set, so inserts that leave them empty
' work. The connection string is an ACE one: only Data Source is used, the password is ignored.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.ADOX

    Public Enum DataTypeEnum
        adInteger = 3
        adSingle = 4
        adDate = 7
        adBoolean = 11
        adVarWChar = 202
    End Enum

    Public Enum KeyTypeEnum
        adKeyPrimary = 1
    End Enum

    Public Class Catalog

        Private _connection As String
        Friend DbPath As String

        ' Makes a new, empty database file; an existing file is an error, as with ADOX.
        Public Sub Create(ByVal ConnectString As String)
            Dim path As String = DataSourceOf(ConnectString)
            If System.IO.File.Exists(path) Then
                Throw New InvalidOperationException("データベースは既に存在します。: " & path)
            End If
            SqliteConnection.CreateFile(path)
            ActiveConnection = ConnectString
        End Sub

        ' Set with a connection string; the database file must exist.
        Public Property ActiveConnection As Object
            Get
                Return _connection
            End Get
            Set(ByVal value As Object)
                Dim path As String = DataSourceOf(CStr(value))
                If Not System.IO.File.Exists(path) Then
                    Throw New System.IO.FileNotFoundException("ファイル '" & path & "' が見つかりません。", path)
                End If
                _connection = CStr(value)
                DbPath = path
            End Set
        End Property

        Public ReadOnly Property Tables As Tables
            Get
                Return New Tables(Me)
            End Get
        End Property

        Private Shared Function DataSourceOf(ByVal connectString As String) As String
            Dim b As New DbConnectionStringBuilder()
            b.ConnectionString = connectString
            Dim source As Object = Nothing
            If Not b.TryGetValue("Data Source", source) OrElse CStr(source) = "" Then
                Throw New ArgumentException("接続文字列に Data Source がありません。")
            End If
            Return CStr(source).Replace("\"c, "/"c)
        End Function

        Friend Function Open() As SqliteConnection
            If DbPath Is Nothing Then Throw New InvalidOperationException("ActiveConnection が設定されていません。")
            Dim b As New SqliteConnectionStringBuilder()
            b.DataSource = DbPath
            b.FailIfMissing = True
            Dim cn As New SqliteConnection(b.ConnectionString)
            cn.Open()
            Return cn
        End Function

        Friend Sub Execute(ByVal ParamArray sql() As String)
            Using cn As SqliteConnection = Open()
                Using tr As SqliteTransaction = cn.BeginTransaction()
                    For Each s As String In sql
                        Using cmd As New SqliteCommand(s, cn, tr)
                            cmd.ExecuteNonQuery()
                        End Using
                    Next
                    tr.Commit()
                End Using
            End Using
        End Sub

        Friend Shared Function Quote(ByVal name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

    End Class

    Public Class Tables

        Private ReadOnly _catalog As Catalog

        Friend Sub New(ByVal catalog As Catalog)
            _catalog = catalog
        End Sub

        ' The table as it is in the database (names match case-insensitively, as in Jet).
        Default Public ReadOnly Property Item(ByVal Name As String) As Table
            Get
                Dim t As New Table()
                Dim dbName As String
                Using cn As SqliteConnection = _catalog.Open()
                    Dim createSql As String
                    Using cmd As New SqliteCommand("SELECT name, sql FROM sqlite_master WHERE type = 'table' AND name = ? COLLATE NOCASE", cn)
                        cmd.Parameters.AddWithValue("name", Name)
                        Using r As SqliteDataReader = cmd.ExecuteReader()
                            If Not r.Read() Then Throw New ArgumentException("項目 '" & Name & "' はコレクション内に見つかりません。")
                            dbName = r.GetString(0)
                            createSql = r.GetString(1)
                        End Using
                    End Using
                    Dim pk As New SortedList(Of Integer, String)
                    Using cmd As New SqliteCommand("PRAGMA table_info(" & Catalog.Quote(dbName) & ")", cn)
                        Using r As SqliteDataReader = cmd.ExecuteReader()
                            While r.Read()
                                Dim c As New Column(CStr(r("name")), CStr(r("type")))
                                If CInt(r("pk")) > 0 Then pk.Add(CInt(r("pk")), c.Name)
                                t.Columns.Add(c)
                            End While
                        End Using
                    End Using
                    If pk.Count > 0 Then
                        Dim k As New Key()
                        k.Name = "PrimaryKey"
                        For Each n As String In pk.Values
                            k.Columns.Append(n)
                        Next
                        t.Keys.Add(k)
                        If pk.Count = 1 AndAlso createSql.ToUpperInvariant().Contains("AUTOINCREMENT") Then
                            t.Columns.Item(pk.Values(0)).Properties("Autoincrement").Value = True
                        End If
                    End If
                End Using
                t.ParentCatalog = _catalog
                t.DbName = dbName
                Return t
            End Get
        End Property

        Public Sub Append(ByVal Item As Table)
            Item.ParentCatalog = _catalog
            _catalog.Execute(Item.CreateSql(Item.Name))
            Item.DbName = Item.Name
        End Sub

        Public Sub Delete(ByVal Item As String)
            Dim t As Table = Me.Item(Item)
            _catalog.Execute("DROP TABLE " & Catalog.Quote(t.DbName))
        End Sub

    End Class

    Public Class Table

        Private _name As String
        Private ReadOnly _columns As Columns
        Private ReadOnly _keys As Keys
        ' The table's name in the database once it is in the catalog; Nothing before Tables.Append.
        Friend DbName As String

        Public Sub New()
            _columns = New Columns(Me)
            _keys = New Keys(Me)
        End Sub

        ' Setting the name of a table in the catalog renames it.
        Public Property Name As String
            Get
                If DbName IsNot Nothing Then Return DbName
                Return _name
            End Get
            Set(ByVal value As String)
                If DbName IsNot Nothing Then
                    ParentCatalog.Execute("ALTER TABLE " & Catalog.Quote(DbName) & " RENAME TO " & Catalog.Quote(value))
                    DbName = value
                End If
                _name = value
            End Set
        End Property

        Public Property ParentCatalog As Catalog

        Public ReadOnly Property Columns As Columns
            Get
                Return _columns
            End Get
        End Property

        Public ReadOnly Property Keys As Keys
            Get
                Return _keys
            End Get
        End Property

        Friend ReadOnly Property PrimaryKey As Key
            Get
                For Each k As Key In _keys.List
                    If k.Type = KeyTypeEnum.adKeyPrimary Then Return k
                Next
                Return Nothing
            End Get
        End Property

        ' CREATE TABLE for the columns and the primary key the table now has. An Autoincrement
        ' column is SQLite's INTEGER PRIMARY KEY AUTOINCREMENT, so it carries the key itself.
        Friend Function CreateSql(ByVal tableName As String) As String
            Dim parts As New List(Of String)
            Dim autoColumn As Column = Nothing
            For Each c As Column In _columns.List
                If c.Autoincrement Then
                    If autoColumn IsNot Nothing Then Throw New InvalidOperationException("Autoincrement の列は 1 つのテーブルに 1 つだけです。")
                    autoColumn = c
                End If
            Next
            Dim pk As Key = PrimaryKey
            If pk IsNot Nothing AndAlso autoColumn IsNot Nothing Then
                If pk.Columns.List.Count <> 1 OrElse Not String.Equals(pk.Columns.List(0).Name, autoColumn.Name, StringComparison.OrdinalIgnoreCase) Then
                    Throw New InvalidOperationException("主キーは Autoincrement の列 " & autoColumn.Name & " でなければなりません。")
                End If
            End If
            For Each c As Column In _columns.List
                parts.Add(c.DefinitionSql())
            Next
            If pk IsNot Nothing AndAlso autoColumn Is Nothing Then
                Dim names As New List(Of String)
                For Each kc As Column In pk.Columns.List
                    names.Add(Catalog.Quote(_columns.Item(kc.Name).Name))
                Next
                parts.Add("PRIMARY KEY (" & String.Join(", ", names) & ")")
            End If
            Return "CREATE TABLE " & Catalog.Quote(tableName) & " (" & String.Join(", ", parts) & ")"
        End Function

        ' SQLite cannot change a table's key or column properties in place: the table is made anew
        ' under a scratch name, its rows are copied over, and it takes the old table's place.
        Friend Sub Rebuild()
            Dim scratch As String = DbName & "_adox_rebuild"
            Dim names As New List(Of String)
            For Each c As Column In _columns.List
                names.Add(Catalog.Quote(c.Name))
            Next
            Dim list As String = String.Join(", ", names)
            ParentCatalog.Execute(CreateSql(scratch),
                                  "INSERT INTO " & Catalog.Quote(scratch) & " (" & list & ") SELECT " & list & " FROM " & Catalog.Quote(DbName),
                                  "DROP TABLE " & Catalog.Quote(DbName),
                                  "ALTER TABLE " & Catalog.Quote(scratch) & " RENAME TO " & Catalog.Quote(DbName))
        End Sub

    End Class

    Public Class Columns

        Private ReadOnly _table As Table
        Friend ReadOnly List As New List(Of Column)

        Friend Sub New(ByVal table As Table)
            _table = table
        End Sub

        ' By position (from 0) or by name (case-insensitive, as in Jet).
        Default Public ReadOnly Property Item(ByVal Index As Object) As Column
            Get
                If TypeOf Index Is String Then
                    For Each c As Column In List
                        If String.Equals(c.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return c
                    Next
                    Throw New ArgumentException("項目 '" & CStr(Index) & "' はコレクション内に見つかりません。")
                End If
                Return List(CInt(Index))
            End Get
        End Property

        ' On a table already in the catalog the column is added to the database table at once.
        Public Sub Append(ByVal Item As String, Optional ByVal Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional ByVal DefinedSize As Integer = 0)
            Dim c As New Column(Item, Type, DefinedSize)
            If _table IsNot Nothing AndAlso _table.DbName IsNot Nothing Then
                _table.ParentCatalog.Execute("ALTER TABLE " & Catalog.Quote(_table.DbName) & " ADD COLUMN " & c.DefinitionSql())
            End If
            Add(c)
        End Sub

        Friend Sub Add(ByVal c As Column)
            c.Table = _table
            List.Add(c)
        End Sub

    End Class

    Public Class Column

        Friend ReadOnly Name As String
        Friend ReadOnly SqlType As String
        Friend Table As Table
        Private ReadOnly _properties As Properties

        Friend Sub New(ByVal name As String, ByVal type As DataTypeEnum, ByVal definedSize As Integer)
            Me.New(name, SqlTypeOf(type, definedSize))
        End Sub

        Friend Sub New(ByVal name As String, ByVal sqlType As String)
            Me.Name = name
            Me.SqlType = sqlType
            _properties = New Properties(Me)
        End Sub

        ' The provider's column properties: "Autoincrement" and "Nullable".
        Public ReadOnly Property Properties As Properties
            Get
                Return _properties
            End Get
        End Property

        Friend ReadOnly Property Autoincrement As Boolean
            Get
                Return CBool(_properties("Autoincrement").Value)
            End Get
        End Property

        Private Shared Function SqlTypeOf(ByVal type As DataTypeEnum, ByVal definedSize As Integer) As String
            Select Case type
                Case DataTypeEnum.adInteger : Return "INT"
                Case DataTypeEnum.adSingle : Return "REAL"
                Case DataTypeEnum.adDate : Return "DATETIME"
                Case DataTypeEnum.adBoolean : Return "BOOLEAN"
                Case DataTypeEnum.adVarWChar
                    ' Jet makes a text column of 255 characters when no size is given.
                    If definedSize <= 0 Then definedSize = 255
                    Return "NVARCHAR(" & definedSize & ")"
            End Select
            Throw New ArgumentException("型 " & type.ToString() & " は使えません。")
        End Function

        Friend Function DefinitionSql() As String
            If Autoincrement Then Return Catalog.Quote(Name) & " INTEGER PRIMARY KEY AUTOINCREMENT"
            If String.Equals(SqlType, "BOOLEAN", StringComparison.OrdinalIgnoreCase) Then
                Return Catalog.Quote(Name) & " BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0"
            End If
            Return Catalog.Quote(Name) & " " & SqlType
        End Function

        ' Called when Autoincrement changes: a column of a table already in the catalog takes the
        ' change by rebuilding the table.
        Friend Sub PropertyChanged()
            If Table IsNot Nothing AndAlso Table.DbName IsNot Nothing Then Table.Rebuild()
        End Sub

    End Class

    Public Class Properties

        Private ReadOnly _column As Column
        Private ReadOnly _items As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal column As Column)
            _column = column
            _items.Add("Autoincrement", New [Property](column, True))
            _items.Add("Nullable", New [Property](column, False))
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As String) As [Property]
            Get
                Dim p As [Property] = Nothing
                If Not _items.TryGetValue(Index, p) Then Throw New ArgumentException("項目 '" & Index & "' はコレクション内に見つかりません。")
                Return p
            End Get
        End Property

    End Class

    Public Class [Property]

        Private ReadOnly _column As Column
        Private ReadOnly _changesTable As Boolean
        Private _value As Object = False

        Friend Sub New(ByVal column As Column, ByVal changesTable As Boolean)
            _column = column
            _changesTable = changesTable
        End Sub

        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(ByVal v As Object)
                _value = v
                If _changesTable Then _column.PropertyChanged()
            End Set
        End Property

    End Class

    Public Class Keys

        Private ReadOnly _table As Table
        Friend ReadOnly List As New List(Of Key)

        Friend Sub New(ByVal table As Table)
            _table = table
        End Sub

        ' Gives the table its primary key. A table already in the catalog is rebuilt with it,
        ' unless it already has that key (as an Autoincrement column has). Another primary key
        ' already on the table is an error, as in Jet.
        Public Sub Append(ByVal Item As Key, Optional ByVal Type As KeyTypeEnum = KeyTypeEnum.adKeyPrimary)
            Item.Type = Type
            ' Each key column must be one of the table's (Columns.Item throws for an unknown name).
            For Each kc As Column In Item.Columns.List
                Dim tableColumn As Column = _table.Columns.Item(kc.Name)
            Next
            Dim existing As Key = _table.PrimaryKey
            If existing IsNot Nothing Then
                If SameColumns(existing, Item) Then
                    List.Remove(existing)
                    List.Add(Item)
                    Return
                End If
                Throw New InvalidOperationException("テーブル " & _table.Name & " には既に主キーがあります。")
            End If
            List.Add(Item)
            If _table.DbName IsNot Nothing Then _table.Rebuild()
        End Sub

        Friend Sub Add(ByVal k As Key)
            List.Add(k)
        End Sub

        Private Shared Function SameColumns(ByVal a As Key, ByVal b As Key) As Boolean
            If a.Columns.List.Count <> b.Columns.List.Count Then Return False
            For i As Integer = 0 To a.Columns.List.Count - 1
                If Not String.Equals(a.Columns.List(i).Name, b.Columns.List(i).Name, StringComparison.OrdinalIgnoreCase) Then Return False
            Next
            Return True
        End Function

    End Class

    Public Class Key

        Private ReadOnly _columns As New Columns(Nothing)

        Public Property Name As String
        Public Property Type As KeyTypeEnum = KeyTypeEnum.adKeyPrimary
        Public Property RelatedTable As String

        ' The key's columns by name; the type given with them is not used.
        Public ReadOnly Property Columns As Columns
            Get
                Return _columns
            End Get
        End Property

    End Class

End Namespace
