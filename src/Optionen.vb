''' <summary>
''' Keeps settings in a Jet database file under the user's application-data folder and hands them
''' out as DataSets, an adapter or single values. The constructor creates the folder and an empty
''' database file when the file is missing. After that, every query goes through one lazily opened
''' OleDb connection shared by all methods. Three tables are created on demand: Namenskonventionen,
''' OptionenFixControlNames and DatenKonfiguration each check the schema, build their table when it
''' is absent (the first two also insert default rows), and only then read it. The save, delete and
''' default methods assume the naming-convention or option table already exists, so the matching
''' entry point must have run first on a fresh file.
''' </summary>
Public Class Optionen

#Region "Private Membervariablen"
    ''' <summary>
    ''' File name of the settings database; it is joined directly to Pfad, which must therefore end
    ''' with a backslash.
    ''' </summary>
    Private Datei As String = "Team-Braritor-Tools.mdb"
    ''' <summary>
    ''' Per-user folder for the database; the trailing backslash matters because every path here is
    ''' built as Pfad &amp; Datei with no separator in between.
    ''' </summary>
    Private Pfad As String = Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\Team-Braritor.de\Team-Braritor-Tools\"
#End Region

#Region "New        -   New Objekt"
    ''' <summary>
    ''' Only makes sure the file exists; tables are created later by the entry points that need
    ''' them, and no OleDb connection is opened here.
    ''' </summary>
    Public Sub New()
        ' Prüfen, ob DB mit Optionen Vorhanden
        If IstOptionenDbVorhanden() = False Then
            ' Runs only when the file is missing, so an existing database and its data are not
            ' overwritten by construction.
            OptionenDbAnlegen()
        End If
    End Sub
#End Region

#Region "Verbindungserstellung"
    ''' <summary>
    ''' Cached connection shared by all commands and adapters of this instance; it stays Nothing
    ''' until con is first read.
    ''' </summary>
    Private _con As OleDb.OleDbConnection
    Private ReadOnly Property con() As OleDb.OleDbConnection
        Get
            ' The first access builds and opens the connection, and later accesses return the same
            ' open object. Opening needs the file to exist, which the constructor has already
            ' ensured.
            If _con Is Nothing Then
                _con = New OleDb.OleDbConnection
                ' The path is wrapped in single quotes so that a folder containing spaces stays
                ' part of the Data Source value.
                _con.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & Pfad & Datei & "'; "
                _con.Open()
            End If
            Return _con
        End Get
    End Property
#End Region

#Region "Optionen.mdb - Datei überprüfen"
    ''' <summary>
    ''' Besides answering whether the file exists, this creates the folder when it is missing, so
    ''' the later ADOX create call has a directory to write into.
    ''' </summary>
    Private Function IstOptionenDbVorhanden() As Boolean
        If IO.Directory.Exists(Pfad) = False Then     'Ordner prüfen
            IO.Directory.CreateDirectory(Pfad)
        End If

        If IO.File.Exists(Pfad & Datei) = True Then 'Datei prüfen
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "Optionen.mdb - Datei anlegen"
    ''' <summary>
    ''' Creates an empty database file through an ADOX catalog; the file has no tables until the
    ''' table-creating methods run.
    ''' </summary>
    Private Sub OptionenDbAnlegen()

        Dim cat As ADOX.Catalog
        cat = New ADOX.Catalog

        Dim file As String = Pfad & Datei
        ' Engine Type=5 asks the Jet provider for the Jet 4 file format.
        Dim sConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & file & "'; Jet OLEDB:Engine Type=5; "

        Try
            cat.Create(sConnectionString)
        Catch ex As Exception
            ' Creation errors are passed on unchanged, so the constructor throws and the caller
            ' gets no instance.
            Throw
        Finally
            ' Clearing ActiveConnection releases the catalog's connection to the new file before
            ' con later opens the same file.
            cat.ActiveConnection = Nothing
            cat = Nothing
        End Try
    End Sub
#End Region

#Region "Tabelle tbl_Namenskonventionen"
    'Prüfen ob Tabelle vorhanden - Ergebnis über Try Catch
    Private Function TableExist(TabellenName As String) As Boolean
        ' Compares each TABLE_NAME from the provider's Tables schema with the wanted name. Any
        ' error while reading the schema counts as absent, so the callers will then try to create
        ' the table.
        Dim dr As DataRow
        Dim dt As DataTable
        Try
            'Tabellennamen auslesen
            dt = con.GetSchema("Tables")
            'Durchlauf durch alle Zeilen der Tabelle
            For Each dr In dt.Rows
                'Suche nach einzelnen Einträgen
                If dr("TABLE_NAME").ToString() = TabellenName Then Return True
            Next
            Return False
        Catch ex As Exception
            Return False
        Finally
            dr = Nothing
            dt = Nothing
        End Try
    End Function

    ''' <summary>
    ''' On the first call against a fresh file this creates the table and its unique index, inserts
    ''' five rows, and returns the Bezeichnung of the rows flagged Aktivierbar. For the seeded data
    ''' these are the last two inserted rows.
    ''' </summary>
    Public Function Namenskonventionen() As DataSet
        'Prüfen, ob Table vorhanden - wenn nicht, anlegen und Standardwerte einfügen
        If Not TableExist("tbl_Namenskonventionen") Then
            ' The table and its index must exist before the seed rows go in, so these two calls
            ' cannot be swapped.
            TabelleNamenskonventionenAnlegen()
            TabelleNamenskonventionenFuellen()
        End If
        Return GibNamenskonventionen()
    End Function

    ''' <summary>
    ''' pkID is an autonumber key and Bezeichnung names a convention. Each of the other TEXT(50)
    ''' columns holds that convention's value for one control type. New rows default to Aktivierbar
    ''' true and Standard false.
    ''' </summary>
    Private Sub TabelleNamenskonventionenAnlegen()
        Dim cmd As OleDb.OleDbCommand
        Dim sSQL As String = "CREATE TABLE tbl_Namenskonventionen (pkID " & _
                               "COUNTER NOT NULL CONSTRAINT PrimaryKey PRIMARY KEY, " & _
                               "Bezeichnung TEXT(50) NOT NULL, " & _
                               "Aktivierbar Bit DEFAULT TRUE, " & _
                               "Standard Bit DEFAULT FALSE, " & _
                               "Textfeld TEXT(50), " & _
                               "Bezeichnungsfeld TEXT(50), " & _
                               "Optionsgruppe TEXT(50), " & _
                               "Optionsfeld TEXT(50), " & _
                               "Kontrollkaestchen TEXT(50), " & _
                               "Umschaltflaeche TEXT(50), " & _
                               "Kombinationsfeld TEXT(50), " & _
                               "Listenfeld TEXT(50), " & _
                               "Befehlsschaltflaeche TEXT(50), " & _
                               "Bild TEXT(50), " & _
                               "OLEObjektfeld TEXT(50), " & _
                               "GebObjektfeld TEXT(50), " & _
                               "Seitenumbruch TEXT(50), " & _
                               "Registersteuerelement TEXT(50), " & _
                               "Registerblatt TEXT(50), " & _
                               "Unterformular TEXT(50), " & _
                               "Unterbericht TEXT(50), " & _
                               "Linie TEXT(50), " & _
                               "Rechteck TEXT(50), " & _
                               "Zusatzsteuerelemt TEXT(50), " & _
                               "Anlage TEXT(50), " & _
                               "LeereZelle TEXT(50), " & _
                               "WebBrowser TEXT(50), " & _
                               "NavSteuerelement TEXT(50), " & _
                               "NavSchaltflaeche TEXT(50) )"
        ' The unique index makes Bezeichnung a natural key: later lookups, updates and deletes
        ' select rows by it, and inserting a duplicate name fails.
        Dim sSQLIndex As String = "CREATE UNIQUE INDEX uni_Bezeichnung ON tbl_Namenskonventionen(Bezeichnung)"
        Try
            cmd = New OleDb.OleDbCommand(sSQL, con)
            cmd.ExecuteNonQuery()

            ' Runs as a separate command after the table exists, because the index refers to the
            ' table created by the first statement.
            cmd = New OleDb.OleDbCommand(sSQLIndex, con)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw
        Finally
            cmd = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Seeds five rows in a fixed order. The first three ('Bezeichnung', 'Konstante', 'ID') are
    ''' stored with Aktivierbar and Standard false, so they never appear in the selectable list. For
    ''' each control-type column they hold a display name, a constant name and a digit string. The
    ''' last two rows are activatable, and only the fourth is marked Standard.
    ''' </summary>
    Private Sub TabelleNamenskonventionenFuellen()
        Dim cmd As OleDb.OleDbCommand
        Dim sSQLAbsolutDeutsch As String = "INSERT INTO tbl_NamensKonventionen ( Bezeichnung, Aktivierbar, Standard, Textfeld, Bezeichnungsfeld, Optionsgruppe, Optionsfeld, Kontrollkaestchen, Umschaltflaeche, Kombinationsfeld, Listenfeld, Befehlsschaltflaeche, Bild, OLEObjektfeld, GebObjektfeld, Seitenumbruch, Registersteuerelement, Registerblatt, Unterformular, Unterbericht, Linie, Rechteck, Zusatzsteuerelemt, Anlage, LeereZelle, WebBrowser, NavSteuerelement, NavSchaltflaeche ) " & _
                             "VALUES ('Bezeichnung', False, False, 'Textfeld', 'Bezeichnungsfeld', 'Optionsgruppe', 'Optionsfeld', 'Kontrollkästchen', 'Umschaltfläche', 'Kombinationsfeld', 'Listenfeld', 'Befehlsschaltfläche', 'Bild', 'OLE Objektfeld', 'Gebundenes Objektfeld', 'Seitenumbruch', 'Registersteuerelement','Registerblatt', 'Unterformular', 'Unterbericht', 'Linie', 'Rechteck', 'Zusatzsteuerelement', 'Anlage', 'Leere Zelle', 'WebBrowser', 'Navigationssteuerelement', 'Navigationsschaltfläche');"
        Dim sSQLAbsolutKonstante As String = "INSERT INTO tbl_NamensKonventionen ( Bezeichnung, Aktivierbar, Standard, Textfeld, Bezeichnungsfeld, Optionsgruppe, Optionsfeld, Kontrollkaestchen, Umschaltflaeche, Kombinationsfeld, Listenfeld, Befehlsschaltflaeche, Bild, OLEObjektfeld, GebObjektfeld, Seitenumbruch, Registersteuerelement, Registerblatt, Unterformular, Unterbericht, Linie, Rechteck, Zusatzsteuerelemt, Anlage, LeereZelle, WebBrowser, NavSteuerelement, NavSchaltflaeche ) " & _
                             "VALUES ('Konstante', False, False, 'acTextBox', 'acLabel', 'acOptionGroup', 'acOptionButton', 'acCheckBox', 'acToggleButton', 'acComboBox', 'acListBox', 'acCommandButton', 'acImage', 'acObjectFrame', 'acBoundObjectFrame', 'acPageBreak', 'acTabCtl', 'acPage', 'acSubform', 'acSubform', 'acLine', 'acRectangle', 'acCustomControl', 'acAttachment', 'acEmptyCell', 'acWebBrowser', 'acNavigationControl', 'acNavigationButton');"
        Dim sSQLAbsolutId As String = "INSERT INTO tbl_NamensKonventionen ( Bezeichnung, Aktivierbar, Standard, Textfeld, Bezeichnungsfeld, Optionsgruppe, Optionsfeld, Kontrollkaestchen, Umschaltflaeche, Kombinationsfeld, Listenfeld, Befehlsschaltflaeche, Bild, OLEObjektfeld, GebObjektfeld, Seitenumbruch, Registersteuerelement, Registerblatt, Unterformular, Unterbericht, Linie, Rechteck, Zusatzsteuerelemt, Anlage, LeereZelle, WebBrowser, NavSteuerelement, NavSchaltflaeche ) " & _
                              "VALUES ('ID', False, False, '109', '100', '107', '105', '106', '122', '111', '110', '104', '103', '114', '108', '118', '123', '124', '112', '112', '102', '101', '119', '126', '127', '128', '129', '130');"
        Dim sSQLReddickVBA As String = "INSERT INTO tbl_NamensKonventionen ( Bezeichnung, Aktivierbar, Standard, Textfeld, Bezeichnungsfeld, Optionsgruppe, Optionsfeld, Kontrollkaestchen, Umschaltflaeche, Kombinationsfeld, Listenfeld, Befehlsschaltflaeche, Bild, OLEObjektfeld, GebObjektfeld, Seitenumbruch, Registersteuerelement, Registerblatt, Unterformular, Unterbericht, Linie, Rechteck, Zusatzsteuerelemt, Anlage, LeereZelle, WebBrowser, NavSteuerelement, NavSchaltflaeche ) " & _
                             "VALUES ('Reddick VBA', True, True, 'txt', 'lbl', 'fra', 'opt', 'chk', 'tgl', 'cbo', 'lst', 'cmd', 'img', 'ole', 'bof', 'brk', 'tab', 'pge', 'sfrm', 'srpt', 'lin', 'shp', 'ocx', 'att', 'ecl', 'web', 'nctl', 'nbtn');"
        Dim sSQLTeamBraritorDeutsch As String = "INSERT INTO tbl_NamensKonventionen ( Bezeichnung, Aktivierbar, Standard, Textfeld, Bezeichnungsfeld, Optionsgruppe, Optionsfeld, Kontrollkaestchen, Umschaltflaeche, Kombinationsfeld, Listenfeld, Befehlsschaltflaeche, Bild, OLEObjektfeld, GebObjektfeld, Seitenumbruch, Registersteuerelement, Registerblatt, Unterformular, Unterbericht, Linie, Rechteck, Zusatzsteuerelemt, Anlage, LeereZelle, WebBrowser, NavSteuerelement, NavSchaltflaeche ) " & _
                                   "VALUES ('deutsch', True, False, 'tf', 'lb', 'og', 'of', 'kk', 'um', 'kf', 'lf', 'bs', 'bi', 'ol', 'go', 'su', 'rs', 'rb', 'uf', 'ub', 'li', 're', 'zu', 'an', 'lz', 'wb', 'ns', 'nb');"
        ' Each insert runs on its own: if one fails, the rows already inserted stay in the table
        ' and the exception reaches the caller.
        Try
            cmd = New OleDb.OleDbCommand(sSQLAbsolutDeutsch, con)
            cmd.ExecuteNonQuery()

            cmd = New OleDb.OleDbCommand(sSQLAbsolutKonstante, con)
            cmd.ExecuteNonQuery()

            cmd = New OleDb.OleDbCommand(sSQLAbsolutId, con)
            cmd.ExecuteNonQuery()

            cmd = New OleDb.OleDbCommand(sSQLReddickVBA, con)
            cmd.ExecuteNonQuery()

            cmd = New OleDb.OleDbCommand(sSQLTeamBraritorDeutsch, con)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            Throw
        Finally
            cmd = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns one table containing only the Bezeichnung column of the activatable rows; Jet stores
    ''' true as -1, hence the comparison. The return value is fixed before the Finally block clears
    ''' the local, so callers still receive the filled DataSet.
    ''' </summary>
    Private Function GibNamenskonventionen() As DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As New DataSet
        Dim sSQL As String = "SELECT Bezeichnung FROM tbl_Namenskonventionen WHERE Aktivierbar = -1"
        Try
            da = New OleDb.OleDbDataAdapter(sSQL, con)
            da.Fill(ds)

            Return ds
        Catch ex As Exception
            Throw
        Finally
            da = Nothing
            ds = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the name of the row marked Standard. ExecuteScalar takes the first column of the first
    ''' row, so if several rows were marked only one name comes back. If no row is marked, the
    ''' scalar is Nothing.
    ''' </summary>
    Public Function NamenskonventionStandardwert() As String
        Dim cmd As OleDb.OleDbCommand
        Dim str As String
        Dim sSQL As String = "SELECT Bezeichnung FROM tbl_Namenskonventionen WHERE Standard = -1"
        Try
            cmd = New OleDb.OleDbCommand(sSQL, con)
            str = CStr(cmd.ExecuteScalar)
        Catch ex As Exception
            Throw
        Finally
            cmd = Nothing
        End Try
        Return str
    End Function

    ''' <summary>
    ''' Returns the full row, with all columns, whose Bezeichnung matches, or an empty table when
    ''' none does; the unique index allows at most one row. Unlike GibNamenskonventionen, this also
    ''' finds rows that are not activatable.
    ''' </summary>
    Public Function Namenskonvention(ByVal NameDerKonvention As String) As DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As New DataSet
        Dim sSQL As String = "SELECT * FROM tbl_Namenskonventionen WHERE Bezeichnung = @Bezeichnung"
        Try
            da = New OleDb.OleDbDataAdapter(sSQL, con)
            ' OleDb binds parameters by position rather than by name, so this single value fills
            ' the single placeholder.
            da.SelectCommand.Parameters.AddWithValue("@Bezeichnung", NameDerKonvention)
            da.Fill(ds)

            Return ds
        Catch ex As Exception
            Throw
        Finally
            da = Nothing
            ds = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Makes one convention the default by first clearing Standard on every row and then setting it
    ''' on the matching row. If the name matches nothing, no row is left marked and
    ''' NamenskonventionStandardwert finds no default afterwards.
    ''' </summary>
    Public Sub SetzeStandardNamenskonvention(ByVal Namenskonvention As String)
        Dim cmd As OleDb.OleDbCommand
        Dim sSQL As String = "UPDATE tbl_Namenskonventionen SET Standard = 0;"
        Dim sSQL2 As String = "UPDATE tbl_Namenskonventionen SET Standard = -1 WHERE Bezeichnung = @Konvention;"
        Try
            cmd = New OleDb.OleDbCommand(sSQL, con)
            cmd.ExecuteNonQuery()

            ' Must run after the reset; in the opposite order the reset would also clear the newly
            ' set default.
            cmd = New OleDb.OleDbCommand(sSQL2, con)
            ' The parameter name differs from the placeholder text; this still works because OleDb
            ' matches parameters only by position.
            cmd.Parameters.AddWithValue("Konvention", Namenskonvention)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw
        Finally
            cmd = Nothing
        End Try
    End Sub

    Public Sub LoescheNamenskonvention(ByVal Namenskonvention As String)
        Dim cmd As OleDb.OleDbCommand
        ' Deletes by name: with the unique index at most one row is removed, and an unknown name
        ' deletes nothing without raising an error.
        Dim sSQL As String = "DELETE * FROM tbl_Namenskonventionen WHERE Bezeichnung = @Konvention;"
        Try
            cmd = New OleDb.OleDbCommand(sSQL, con)
            cmd.Parameters.AddWithValue("Konvention", Namenskonvention)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw
        Finally
            cmd = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a row with only its name set. Aktivierbar takes its default true and Standard its
    ''' default false, while all other columns stay Null until SpeichereNamenskonvention fills them.
    ''' A name that already exists violates the unique index, and the exception is rethrown.
    ''' </summary>
    Public Sub NamenskonventionAnlegen(ByVal Namenskonvention As String)
        Dim cmd As OleDb.OleDbCommand
        Dim sSQL As String = "INSERT INTO tbl_NamensKonventionen ( Bezeichnung ) VALUES (@Konvention);"
        Try
            cmd = New OleDb.OleDbCommand(sSQL, con)
            cmd.Parameters.AddWithValue("Konvention", Namenskonvention)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw
        Finally
            cmd = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Searches only among activatable rows because it reuses GibNamenskonventionen. For the seeded
    ''' row 'Konstante', for example, it returns False even though a row with that name exists. Any
    ''' error, including a missing table, also gives False.
    ''' </summary>
    Public Function IstNamenskonventionVorhanden(ByVal Namenskonvention As String) As Boolean
        Dim dr As DataRow
        Dim ds As New DataSet
        Try
            ds = GibNamenskonventionen()
            For Each dr In ds.Tables(0).Rows
                If dr("Bezeichnung").ToString = Namenskonvention Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        Finally
            dr = Nothing
            ds = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Overwrites all 25 control-type columns of the row named Namenskonvention and leaves
    ''' Aktivierbar and Standard untouched. An unknown name updates nothing and raises no error.
    ''' </summary>
    Public Sub SpeichereNamenskonvention(ByVal Namenskonvention As String, ByVal Textfeld As String, ByVal Bezeichnungsfeld As String, ByVal Optionsgruppe As String, _
                                         ByVal Optionsfeld As String, ByVal Kontrollkaestchen As String, ByVal Umschaltflaeche As String, ByVal Kombinationsfeld As String, _
                                         ByVal Listenfeld As String, ByVal Befehlsschaltflaeche As String, ByVal Bild As String, ByVal OLEObjektfeld As String, _
                                         ByVal GebObjektfeld As String, ByVal Seitenumbruch As String, ByVal Registersteuerelement As String, ByVal Registerblatt As String, _
                                         ByVal Unterformular As String, ByVal Unterbericht As String, ByVal Linie As String, ByVal Rechteck As String, _
                                         ByVal Zusatzsteuerelemt As String, ByVal Anlage As String, ByVal LeereZelle As String, ByVal WebBrowser As String, _
                                         ByVal NavSteuerelement As String, ByVal NavSchaltflaeche As String)
        Dim cmd As OleDb.OleDbCommand
        Dim sSQL As String = "UPDATE tbl_Namenskonventionen SET Textfeld = @Textfeld, Bezeichnungsfeld = @Bezeichnungsfeld, Optionsgruppe = @Optionsgruppe, Optionsfeld = @Optionsfeld, Kontrollkaestchen = @Kontrollkaestchen, Umschaltflaeche = @Umschaltflaeche, " & _
                                                               "Kombinationsfeld = @Kombinationsfeld, Listenfeld = @Listenfeld, Befehlsschaltflaeche = @Befehlsschaltflaeche, Bild = @Bild, OLEObjektfeld = @OLEObjektfeld, GebObjektfeld = @GebObjektfeld, Seitenumbruch = @Seitenumbruch, Registersteuerelement = @Registersteuerelement, " & _
                                                               "Registerblatt = @Registerblatt, Unterformular = @Unterformular, Unterbericht = @Unterbericht, Linie = @Linie, Rechteck = @Rechteck, Zusatzsteuerelemt = @Zusatzsteuerelemt, Anlage = @Anlage, LeereZelle = @LeereZelle, WebBrowser = @WebBrowser, NavSteuerelement = @NavSteuerelement, NavSchaltflaeche = @NavSchaltflaeche " & _
                                                               "WHERE Bezeichnung = @Namenskonvention;"
        Try
            cmd = New OleDb.OleDbCommand(sSQL, con)
            ' These AddWithValue calls must stay in exactly the order of the placeholders in sSQL,
            ' ending with the WHERE value, because OleDb fills them by position. Moving one line
            ' would silently write its value into a different column.
            cmd.Parameters.AddWithValue("Textfeld", Textfeld)
            cmd.Parameters.AddWithValue("Bezeichnungsfeld", Bezeichnungsfeld)
            cmd.Parameters.AddWithValue("Optionsgruppe", Optionsgruppe)
            cmd.Parameters.AddWithValue("Optionsfeld", Optionsfeld)
            cmd.Parameters.AddWithValue("Kontrollkaestchen", Kontrollkaestchen)
            cmd.Parameters.AddWithValue("Umschaltflaeche", Umschaltflaeche)
            cmd.Parameters.AddWithValue("Kombinationsfeld", Kombinationsfeld)
            cmd.Parameters.AddWithValue("Listenfeld", Listenfeld)
            cmd.Parameters.AddWithValue("Befehlsschaltflaeche", Befehlsschaltflaeche)
            cmd.Parameters.AddWithValue("Bild", Bild)
            cmd.Parameters.AddWithValue("OLEObjektfeld", OLEObjektfeld)
            cmd.Parameters.AddWithValue("GebObjektfeld", GebObjektfeld)
            cmd.Parameters.AddWithValue("Seitenumbruch", Seitenumbruch)
            cmd.Parameters.AddWithValue("Registersteuerelement", Registersteuerelement)
            cmd.Parameters.AddWithValue("Registerblatt", Registerblatt)
            cmd.Parameters.AddWithValue("Unterformular", Unterformular)
            cmd.Parameters.AddWithValue("Unterbericht", Unterbericht)
            cmd.Parameters.AddWithValue("Linie", Linie)
            cmd.Parameters.AddWithValue("Rechteck", Rechteck)
            cmd.Parameters.AddWithValue("Zusatzsteuerelemt", Zusatzsteuerelemt)
            cmd.Parameters.AddWithValue("Anlage", Anlage)
            cmd.Parameters.AddWithValue("LeereZelle", LeereZelle)
            cmd.Parameters.AddWithValue("WebBrowser", WebBrowser)
            cmd.Parameters.AddWithValue("NavSteuerelement", NavSteuerelement)
            cmd.Parameters.AddWithValue("NavSchaltflaeche", NavSchaltflaeche)
            ' Added last because its placeholder is the last one in the statement, in the WHERE
            ' clause.
            cmd.Parameters.AddWithValue("Namenskonvention", Namenskonvention)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw
        Finally
            cmd = Nothing
        End Try
    End Sub
#End Region

#Region "Tabelle tbl_OptionenFixControlNames"
    ''' <summary>
    ''' Follows the same create-if-missing pattern as Namenskonventionen for the options row keyed
    ''' by Owner 'User'; on a fresh table that row is inserted before it is read.
    ''' </summary>
    Public Function OptionenFixControlNames() As DataSet
        Try
            'Prüfen, ob Table vorhanden - wenn nicht, anlegen und Standardwerte einfügen
            If Not TableExist("tbl_OptionenFixControlNames") Then
                TabelleOptionenFixControlNamesAnlegen()
                TabelleOptionenFixControlNamesFuellen()
            End If

            'Rückgabe Daten
            Return GibOptionenFixControlNames()
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Owner is the primary key, so the table holds at most one row per owner. The Bit columns have
    ''' no defaults and get their values only from the seed row or the save methods.
    ''' </summary>
    Private Sub TabelleOptionenFixControlNamesAnlegen()
        Dim cmd As OleDb.OleDbCommand
        Dim sSQL As String = "CREATE TABLE tbl_OptionenFixControlNames (Owner " & _
                               "TEXT(50) NOT NULL CONSTRAINT PrimaryKey PRIMARY KEY, " & _
                               "SaveOldName Bit, " & _
                               "OverrideTag Bit, " & _
                               "NumberControls Bit, " & _
                               "IgnoreDataFieldPraefix Bit, " & _
                               "DataFieldPraefix TEXT(255), " & _
                               "NoEventProc Bit, " & _
                               "ChangeProcStartLine Bit, " & _
                               "ChangeCodeModul Bit, " & _
                               "ChangeCodeProjekt Bit, " & _
                               "ChangeQueryString Bit )"

        Try
            cmd = New OleDb.OleDbCommand(sSQL, con)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            Throw
        Finally
            cmd = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Inserts the only row that the read and save methods here select or update. DataFieldPraefix
    ''' is stored as one semicolon-separated string, here with four entries.
    ''' </summary>
    Private Sub TabelleOptionenFixControlNamesFuellen()
        Dim cmd As OleDb.OleDbCommand
        Dim sSQL As String = "INSERT INTO tbl_OptionenFixControlNames ( Owner, SaveOldName, OverrideTag, NumberControls, IgnoreDataFieldPraefix, DataFieldPraefix, NoEventProc, ChangeProcStartLine, ChangeCodeModul, ChangeCodeProjekt, ChangeQueryString ) " & _
                             "Values ( 'User', True , False , True , False , 'pk;fk;fi;dt' , False , False , False , False , False ) ;"

        Try
            cmd = New OleDb.OleDbCommand(sSQL, con)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            Throw
        Finally
            cmd = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns the 'User' row with all columns, or an empty table if that row is absent.
    ''' </summary>
    Private Function GibOptionenFixControlNames() As DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As New DataSet
        Dim sSQL As String = "SELECT * FROM tbl_OptionenFixControlNames WHERE Owner = 'User'"

        Try
            'Anlegen und befüllen DataAdapter
            da = New OleDb.OleDbDataAdapter(sSQL, con)
            da.Fill(ds)
            Return ds

        Catch ex As Exception
            Throw

        Finally
            da = Nothing
            ds = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Writes the first group of four Bit columns plus DataFieldPraefix. The other five columns are
    ''' written by SpeichereOptionenFixControlNamesUmfang, so neither method overwrites the other's
    ''' values. If the 'User' row is missing, nothing is updated and no error occurs.
    ''' </summary>
    Public Sub SpeichereOptionenFixControlNamesAllgemein(ByVal SaveOldName As Boolean, ByVal OverrideTag As Boolean, ByVal NumberControls As Boolean, _
                                                         ByVal IgnoreDataFieldPraefix As Boolean, ByVal DataFieldPraefix As String)
        Dim cmd As OleDb.OleDbCommand
        Dim sSQL As String = "UPDATE tbl_OptionenFixControlNames SET SaveOldName = @SaveOldName, OverrideTag = @OverrideTag, NumberControls = @NumberControls, IgnoreDataFieldPraefix = @IgnoreDataFieldPraefix, DataFieldPraefix = @DataFieldPraefix WHERE Owner = 'User';"
        Try
            cmd = New OleDb.OleDbCommand(sSQL, con)
            ' The order of these parameters must follow the placeholders in sSQL, because OleDb
            ' binds them by position.
            cmd.Parameters.AddWithValue("SaveOldName", SaveOldName)
            cmd.Parameters.AddWithValue("OverrideTag", OverrideTag)
            cmd.Parameters.AddWithValue("NumberControls", NumberControls)
            cmd.Parameters.AddWithValue("IgnoreDataFieldPraefix", IgnoreDataFieldPraefix)
            cmd.Parameters.AddWithValue("DataFieldPraefix", DataFieldPraefix)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            Throw
        Finally
            cmd = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Writes the second group of five Bit columns of the 'User' row and leaves the first group and
    ''' DataFieldPraefix unchanged.
    ''' </summary>
    Public Sub SpeichereOptionenFixControlNamesUmfang(ByVal NoEventProc As Boolean, ByVal ChangeProcStartLine As Boolean, ByVal ChangeCodeModul As Boolean, _
                                                      ByVal ChangeCodeProjekt As Boolean, ByVal ChangeQueryString As Boolean)
        Dim cmd As OleDb.OleDbCommand
        Dim sSQL As String = "UPDATE tbl_OptionenFixControlNames SET NoEventProc = @NoEventProc, ChangeProcStartLine = @ChangeProcStartLine, ChangeCodeModul = @ChangeCodeModul, ChangeCodeProjekt = @ChangeCodeProjekt, ChangeQueryString = @ChangeQueryString WHERE Owner = 'User';"

        Try
            cmd = New OleDb.OleDbCommand(sSQL, con)
            cmd.Parameters.AddWithValue("NoEventProc", NoEventProc)
            cmd.Parameters.AddWithValue("ChangeProcStartLine", ChangeProcStartLine)
            cmd.Parameters.AddWithValue("ChangeCodeModul", ChangeCodeModul)
            cmd.Parameters.AddWithValue("ChangeCodeProjekt", ChangeCodeProjekt)
            cmd.Parameters.AddWithValue("ChangeQueryString", ChangeQueryString)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            Throw
        Finally
            cmd = Nothing
        End Try

    End Sub
#End Region

#Region "TblKonfigurationAddIns"
    ''' <summary>
    ''' Unlike the other entry points, this returns an unfilled adapter over the whole table rather
    ''' than data. The table is created without rows, so on a fresh file the caller finds it empty.
    ''' </summary>
    Public Function DatenKonfiguration() As OleDb.OleDbDataAdapter
        'Prüfen, ob Table vorhanden - wenn nicht, anlegen (ohne Standardeinträge)
        If Not TableExist("tbl_KonfigurationAddIns") Then
            TabelleKonfigurationAddInsAnlegen()
        End If
        Return daDatenKonfiguration()

    End Function

    ''' <summary>
    ''' Each row describes one configured tool: name, folder, file, start function, size, screentip
    ''' and image name, all stored as text, with pkID as an autonumber key.
    ''' </summary>
    Private Sub TabelleKonfigurationAddInsAnlegen()
        Dim cmd As OleDb.OleDbCommand
        Dim sSQL As String = "CREATE TABLE tbl_KonfigurationAddIns (pkID " & _
                           "COUNTER NOT NULL CONSTRAINT PrimaryKey PRIMARY KEY, " & _
                           "ToolName TEXT(255), " & _
                           "Pfad TEXT(255), " & _
                           "Datei TEXT(255), " & _
                           "Startfunktion TEXT(255), " & _
                           "Groesse TEXT(50), " & _
                           "Screentip TEXT(255), " & _
                           "ImageMSO TEXT(255) )"

        Try
            cmd = New OleDb.OleDbCommand(sSQL, con)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            Throw
        Finally
            cmd = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Only the SelectCommand is set on the returned adapter, and it runs on the shared connection
    ''' that con has already opened.
    ''' </summary>
    Private Function daDatenKonfiguration() As OleDb.OleDbDataAdapter
        Try
            Dim sSQL As String = "SELECT * FROM tbl_KonfigurationAddIns"

            'Anlegen DataAdapter
            Return New OleDb.OleDbDataAdapter(sSQL, con)

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

End Class
