Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient
Imports System.Threading
Imports System.Net.NetworkInformation
Imports Microsoft.Office.Interop
Imports Microsoft.Win32

Partial Public Class Principale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records this installation on the MySQL server, keyed on the C: volume serial plus
    ''' NomeProdotto: one row is inserted the first time, then the same row is updated.
    ''' </summary>
    Private Sub ControlloOnLine()

        ' The connection string is built from DBHost_COL, DBNome_COL, DBUser_COL and DBPass_COL.
        ' Connect Timeout=15 limits, in seconds, how long Open waits for the server. Open happens
        ' only inside the Try below, so an unreachable server costs at most that wait and then
        ' ends silently in the empty Catch.
        Dim connMySQL As New MySqlConnection("Data Source=" & DBHost_COL & ";" & "Database=" & DBNome_COL & ";User=" & DBUser_COL & ";Password=" & DBPass_COL & ";Connect Timeout=15;")

        ' NomeF and VolNameF only give VolName and FileSystemN their starting 255 spaces. Neither
        ' is read again after the call.
        Dim NomeF As String = Space(255)

        Dim VolNameF As String = Space(255)

        Dim ris As Long
        ' The two 255-character buffers match the sizes passed alongside them to
        ' GetVolumeInformation.
        Dim unit As String = "C:\"
        Dim VolName As String = NomeF
        Dim VolNameSize As Integer = 255
        ' SerialN is a signed Integer, so a volume serial with its top bit set arrives as a
        ' negative number, and its text in NMACCHINA then starts with a minus sign. The same
        ' volume still yields the same text on every run, which is all the server match on Numero
        ' relies on.
        Dim SerialN As Integer
        Dim MaxCompLength As Integer
        Dim FileFlags As Integer
        Dim FileSystemN As String = VolNameF
        Dim FileSystemNameSize As Integer = 255
        ' Of everything this call fills, only SerialN is used afterwards. The return value in ris,
        ' the two name buffers, MaxCompLength and FileFlags are not read again.
        ris = GetVolumeInformation(unit, VolName, VolNameSize, SerialN, MaxCompLength, FileFlags, FileSystemN, FileSystemNameSize)

        ' This decimal text of SerialN, not a hardware name, is the value matched against `Numero`
        ' on the server.
        Dim NMACCHINA As String = CStr(SerialN)

        Dim VERS As String = ""

        Dim ST As String = ""
        ' Only the exact string "-1" reports DEMO. Any other value, including an empty one,
        ' reports LICENZA.
        If NDEMO = "-1" Then
            ST = "DEMO"
        Else
            ST = "LICENZA"
        End If
        ' This uses the class-level connection, not a local one, and leaves it open.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim queryM As Object
        Dim ctmd As OleDbCommand
        Dim Lettore As OleDbDataReader
        ' Appending 0 gives the statement "WHERE ID=0". Only the first row the reader returns is
        ' used, and TabNumeroV is the step that seeds that row in the files AggiornaDB prepares.
        queryM = "SELECT NumeroV FROM TABNumeroV WHERE ID=" & 0
        ctmd = New OleDbCommand(queryM, objConnection)
        Lettore = ctmd.ExecuteReader()
        ' A row with ID 0 must exist in TABNumeroV. If it doesn't, reading Lettore(0) throws, and
        ' that happens before the Try.
        Lettore.Read()
        Dim RisultatoNV As Object
        ' RisultatoNV is used only through ToString. A Null NumeroV arrives as DBNull, whose text
        ' is empty, so the Substring calls below throw just as they do for a short value.
        RisultatoNV = Lettore(0)
        ' The reader is closed before the version text is built, so objConnection has no reader
        ' left attached to it while the rest of the method runs.
        Lettore.Close()

        ' The stored value must have at least 7 characters. The digit at index 3 is added
        ' numerically to 6, then the digit at index 4 and the two at 5–6 follow. For example
        ' "ABC1234" gives "7.2.34". A shorter value throws outside the Try.
        VERS = (6 + RisultatoNV.ToString.Substring(3, 1)) & "." & RisultatoNV.ToString.Substring(4, 1) & "." & RisultatoNV.ToString.Substring(5, 2) & ""

        ' Every error from here on is swallowed, so an offline or failing server never stops
        ' start-up.
        Try
            ' ConnessioneInternet is called inside the Try. An exception it raises is swallowed
            ' together with the server errors, and the whole MySQL exchange below is then skipped.
            ConnessioneInternet()
            ' The server is contacted only for these three StatoInternet values set by
            ' ConnessioneInternet. Any other value skips the whole exchange.
            If Connessione = True And (StatoInternet = 81 Or StatoInternet = 18 Or StatoInternet = 82) Then
                ' connMySQL was created at the top of this method and nothing has opened it yet,
                ' so this always opens it. A timeout or a rejected login throws into the empty
                ' Catch.
                If connMySQL.State = ConnectionState.Closed Then connMySQL.Open()
                queryM = "SELECT count(*) FROM `Utenze` WHERE `Numero`=@Numero AND `Prodotto`=@Prodotto"
                Dim cmdM = New MySqlCommand(queryM, connMySQL)
                ' Both values are bound as parameters, so the serial text and NomeProdotto reach
                ' the server as values and never become part of the SQL text, whatever characters
                ' they contain.
                cmdM.Parameters.AddWithValue("@Numero", NMACCHINA)
                cmdM.Parameters.AddWithValue("@Prodotto", NomeProdotto)
                Dim mdReaderM As MySqlDataReader = cmdM.ExecuteReader()
                ' A count(*) query always returns exactly one row, so this Read finds a value even
                ' when no row matches, and ris1 is then 0.
                mdReaderM.Read()
                ' MySQL returns count(*) as a 64-bit value, and CType narrows it to Integer. Any
                ' count above zero chooses the UPDATE branch, so if two rows match, both are
                ' updated and no third row is inserted.
                Dim ris1 As Integer = CType(mdReaderM(0), Integer)
                ' The reader must be closed before cmdM runs again on the same connection.
                mdReaderM.Close()
                ' Month and day are not zero-padded, so the 5th of March gives a "-3-5" ending.
                Dim DataV As Object = Date.Today.Year & "-" & Date.Today.Month & "-" & Date.Today.Day
                ' The same command is reused. @Numero and @Prodotto stay attached, so the UPDATE
                ' and INSERT below see all five parameters.
                cmdM.Parameters.AddWithValue("@Data", DataV)
                ' ST and VERS were worked out before the Try, so a licence state and a version are
                ' ready even though they are sent only when the server is reached.
                cmdM.Parameters.AddWithValue("@DEMO", ST)
                cmdM.Parameters.AddWithValue("@Vers", VERS)
                ' UPDATE never touches PrimaData. It is written only by the INSERT, with the same
                ' @Data value, so it keeps the first date this serial was seen.
                If ris1 > 0 Then
                    ' The UPDATE rewrites Data, DEMO and Vers on each start that reaches the
                    ' server. The row therefore shows the latest contact date, licence state and
                    ' version rather than the first ones.
                    queryM = "UPDATE `Utenze` SET `Data`=@Data,`DEMO`=@DEMO,`Vers`=@Vers WHERE `Numero`=@Numero AND `Prodotto`=@Prodotto" : Dim ColumnsNumberM As MySqlDataAdapter
                    cmdM.CommandText = queryM
                    ' An UPDATE returns no result set, so ExecuteScalar yields Nothing and
                    ' ColumnsNumberM stays empty. The call only executes the statement.
                    ColumnsNumberM = cmdM.ExecuteScalar
                Else
                    ' ID is sent as NULL so the server assigns it. @Data appears twice and fills
                    ' both Data and PrimaData. This works because MySqlCommand matches parameters
                    ' by name, so one bound value can fill several places in the statement.
                    queryM = "INSERT INTO `Utenze` (ID,Numero,Prodotto,Data,DEMO,Vers,PrimaData) VALUES (NULL,@Numero,@Prodotto,@Data,@DEMO,@Vers,@Data)" : Dim ColumnsNumberM As MySqlDataAdapter
                    cmdM.CommandText = queryM
                    ColumnsNumberM = cmdM.ExecuteScalar
                End If

                If connMySQL.State = ConnectionState.Open Then connMySQL.Close()
            End If
        Catch wbEx As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns True only if "SELECT count(Recesso) FROM Anagrafica" runs. A missing column, a
    ''' missing table or an unreachable file all give False.
    ''' </summary>
    Function AggiornaBlocco001() As Boolean
        ' TrovatoRecesso is set on both paths below: True after the count has been read, False in
        ' the Catch. The function returns it after the Finally has closed the connection.
        Dim TrovatoRecesso As Boolean
        ' This local connection shadows the class field of the same name. The field is left
        ' untouched here.
        Dim objConnection As OleDbConnection
        ' Like every step in this file, the connection is rebuilt from TextBox5.Text on each call,
        ' so the file checked is whatever path the box holds at that moment. The
        ' Microsoft.Jet.OLEDB.4.0 provider is available only to 32-bit processes, so none of these
        ' connections can open in a 64-bit process.
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Try

            ' The connection was just created, so this always opens it. If the file is missing or
            ' locked, Open throws, the Catch returns False, and AggiornaDB then runs its first
            ' block, where the first create step fails on the same file.
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()

            ' Jet rejects a statement that names an unknown column or table. Missing Recesso and
            ' missing Anagrafica therefore both land in the Catch the same way.
            Dim Query = "SELECT count(Recesso) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()

            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

            ' Reaching this line proves that the table and the Recesso column both exist. The
            ' count itself is ignored, so an Anagrafica with 0 rows still returns True.
            TrovatoRecesso = True
        Catch ex As Exception
            TrovatoRecesso = False
        Finally
            ' Close runs on both outcomes. On a connection whose Open failed it does nothing, so
            ' the Finally cannot raise a second error over the first one.
            objConnection.Close()
        End Try
        Return TrovatoRecesso
    End Function
    ''' <summary>
    ''' Brings the database file named in TextBox5.Text up to the current layout. It is called at
    ''' start-up.
    ''' </summary>
    Private Sub AggiornaDB()
        ' The first block is skipped only once Anagrafica has a Recesso column.
        If AggiornaBlocco001() = False Then
            ' Each create comes before the steps that alter the same table: TabFatture before
            ' TabFattPrez3 and TabFatturaIvaPerCassa, TabFattureR before TabFattureR2 and
            ' TabFattureR3, TabBollettini before TabVersamenti, TabDatiBollettini before
            ' TABDadiBollettiniIBAN. Moving an alter above its create makes the ALTER in its Catch
            ' throw on a fresh file, and that exception ends AggiornaDB.
            TabFidelity()
            TabFatture()
            TabReteOnLine()
            TabAGG()
            TabAllarme()
            TabNumeroV()
            TabOrdinazioni()
            TabFornitori()
            TabFattureR()
            TabFattureR2()
            TabFattureR3()
            TabFattPrez3()
            Tab19Client()
            TabBollettini()
            TabDatiBollettini()
            TabContenutoBollettini()
            TabFoglioRitiro()
            TabIntestazioneBollettini()
            TabClienteBollettini()
            TabMaterialeIVAconsigliata()
            TabAnagraficaDittaPrivato()
            TabServiziDU()
            TabRinnovo()
            TabRincaro()
            TabDipendentiTip()
            TabMaterialeDistinct()
            TabVersamenti()
            TORVALIOOpzioni()
            ' TabServiziB runs after TabServiziDU. When it first adds CodBol, its UPDATE also
            ' gives '' to the service rows that TabServiziDU may have just inserted.
            TabServiziB()
            TabPrezziDomandaUnica()
            TabPrezziBiologico()
            TabPrezziIntegrato()
            TabPrezziIndennitàCompensativa()
            TabModulistica()
            EttariPlus()
            TabIvaFatture()
            TabIvaFattureR()
            TabIvaRicFisc()
            TabIvaOrdinazioni()
            TabIvaPreventivi()
            Tab19ModuloMOD2()
            ' FixDB fills Nulls in the columns added by TabAnagraficaDittaPrivato and EttariPlus,
            ' so it must run after both. If it ran earlier, its first UPDATE would throw on a
            ' fresh file and the whole fill would be skipped without notice.
            FixDB()
            TabFatturaIvaPerCassa()
            TabAnagraficaCliAttivi()
            TabCoordStamp()
            TabAGGxAGG()
            TabAnagraficaClientiTIPOLOGIA()
            TabAnagraficaMandatoRevoca()
            ' This must stay the last call of the block. It adds the Recesso column that
            ' AggiornaBlocco001 looks for, so the block is skipped only after a start on which
            ' every step above returned. If any of them throws, the exception leaves AggiornaDB
            ' before Recesso exists, and the whole block runs again next time.
            TabAnagraficaRecesso()
        End If
        ' Everything from here runs on every start-up, so each step must be safe to repeat.
        TabAnagraficaCliAttivi2()
        TABDadiBollettiniIBAN()
        TabPrezziDomandaUnicaStorico()
        TabValoreDUAnagrafica()
        TabCodiceLettere()
        TabCAA()
        TabMandati()
        TabAnagraficaCAA()
        ' TabMandati2 adds columns to Mandati, so it must stay after TabMandati.
        TabMandati2()
        TabAnagraficaArchivio()
        ' TabDatiBollettiniM copies column 4 of DatiBollettini as IBAN. On a table made by
        ' TabDatiBollettini, that column exists only after TABDadiBollettiniIBAN has added it, so
        ' this call must stay after that one.
        TabDatiBollettiniM()
        ' TabFixCAA fills Null values in Anagrafica.CAA and Anagrafica.ValoreRifDU. It needs both
        ' columns to exist before it runs.
        TabFixCAA()
        TabDatiSian1()
        TABEcoschemiRidistributivo()
        TABEcoschemi()
        TABCategorieEcoschemi()
        TABEcoschemaCliente()
        ' Adds FMAX to EcoschemiRidistributivo, so it must stay after TABEcoschemiRidistributivo.
        TABEcoschemiRidistributivo2()
        ' Adds max2 to EcoschemaCliente, so it must stay after TABEcoschemaCliente.
        TABEcoschemaCliente2()
        TabFattoriBiologico()
        ' TabFattoriIntegrato alters FattoriBiologico, so it must stay after TabFattoriBiologico.
        TabFattoriIntegrato()
        TabDatiSian2()
        TabConfrontoCUAA()
        ' This runs only when every step above has returned, because an exception from any create
        ' or alter leaves AggiornaDB first. It receives the same database path that the steps
        ' used.
        SelUtente.ProteggiPassword(TextBox5.Text)
    End Sub
    ''' <summary>
    ''' Each TabXxx step probes for a table or column with a count query and creates it only when
    ''' the probe throws, so running it again on an upgraded file changes nothing.
    ''' </summary>
    Private Sub TabConfrontoCUAA()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            ' The connection is new, so this always opens it. The same guard in the Catch matters
            ' more: a probe that fails at ExecuteReader leaves the connection open, and calling
            ' Open on an open connection throws.
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' count(ID) serves only as a probe. Jet rejects the statement when the table is
            ' missing, and control jumps to the Catch. The number read is discarded, so an empty
            ' table still counts as present.
            Query = "SELECT count(ID) FROM ConfrontoCUAA"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            ' A failing probe throws at ExecuteReader, before any reader exists. The Catch can
            ' therefore run its CREATE on the same connection without closing anything first.
            mdReader.Close()

        Catch ex As Exception
            ' Any failure of the probe is taken to mean the object is missing. If the file is
            ' locked or unreachable, the create fails too, and that error leaves this method
            ' uncaught.
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table ConfrontoCUAA (ID COUNTER primary key, ElencoCUAA text(255),  FileCUAA text(255))"
            ' Call lets the new command run in one statement. ExecuteScalar returns Nothing for a
            ' CREATE and serves only to execute it. COUNTER makes ID an auto-numbered primary key,
            ' so inserts into this table leave ID out.
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            ' The Finally closes the connection on every outcome, including when the CREATE throws
            ' and the exception then leaves the method and AggiornaDB.
            objConnection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Probes DatiSian2 and, when the probe fails, creates it with CUAA as text, Anno as int and
    ''' Valore as Double. The connection is closed in Finally on every path.
    ''' </summary>
    Private Sub TabDatiSian2()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM DatiSian2"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Only ID is a key. The create declares no uniqueness on CUAA and Anno, so the table
            ' accepts several rows for the same CUAA and year, and any such rule is left to the
            ' code that writes them.
            Query = "create table DatiSian2 (ID COUNTER primary key, CUAA text(255), Anno int, Valore double)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Alters the FattoriBiologico table that TabFattoriBiologico creates just before this call in
    ''' AggiornaDB. Neither new column gets a fill, so rows already stored keep Null in both.
    ''' </summary>
    Private Sub TabFattoriIntegrato()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(IntOliv) FROM FattoriBiologico"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Both columns are added only when IntOliv is missing. If IntOliv exists but IntArgu
            ' does not, nothing is added.
            Query = "alter table FattoriBiologico add column IntOliv int"
            ' If FattoriBiologico itself is missing, this ALTER throws inside the Catch. Finally
            ' closes the connection, and the exception leaves the method and stops AggiornaDB
            ' before TabDatiSian2.
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "alter table FattoriBiologico add column IntArgu int"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Creates FattoriBiologico on a file that lacks it. The table seeds no rows and closes its
    ''' connection in Finally whether or not the CREATE succeeds.
    ''' </summary>
    Private Sub TabFattoriBiologico()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM FattoriBiologico"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' The create has no IntOliv or IntArgu columns; those come from TabFattoriIntegrato.
            ' IDCliente is a plain int with no foreign key declared, so nothing in the file ties
            ' these rows to another table.
            Query = "create table FattoriBiologico (ID COUNTER primary key, IDCliente int, OlivoMin15 int, OlivoMag15 int, AgrumiMin15 int, AgrumiMag15 int, Legumi int, Semi int, Vigne int)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TABEcoschemaCliente2()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' EcoschemaCliente exists by this point, so only the column is probed. count(max2)
            ' fails while max2 is missing and succeeds, even on zero rows, once it is there.
            Query = "SELECT count(max2) FROM EcoschemaCliente"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' The ALTER and the fill run together only on the start that finds max2 missing. On a
            ' fresh file the table was created empty moments before by TABEcoschemaCliente, so the
            ' fill touches no rows at all.
            Query = "alter table EcoschemaCliente  add column max2 Double"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' Existing rows get 0 instead of Null. Rows inserted later get Null unless the
            ' inserting code sets max2, because no default is declared.
            Query = "UPDATE EcoschemaCliente Set max2='0'"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TABEcoschemiRidistributivo2()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' As with max2, only the column is probed, because TABEcoschemiRidistributivo has
            ' already made sure the table exists.
            Query = "SELECT count(FMAX) FROM EcoschemiRidistributivo"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table EcoschemiRidistributivo  add column FMAX Double"
            ' Worked case: on a fresh file TABEcoschemiRidistributivo has just created the table
            ' with no rows, so FMAX is added and the UPDATE to 14 changes nothing. Only a file
            ' that already held rows gets 14 in them.
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' Existing rows get 14. No default is declared, so later rows get Null unless they are
            ' written with a value.
            Query = "UPDATE EcoschemiRidistributivo Set FMAX='14'"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TABEcoschemaCliente()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM EcoschemaCliente"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Ettari, Totale and Ridistributivo are Doubles, and IDCliente is a plain int. No
            ' foreign key or uniqueness is declared, and max2 comes later from
            ' TABEcoschemaCliente2.
            Query = "create table EcoschemaCliente (ID COUNTER primary key, IDCliente int, Anno int, Ettari Double, Totale Double, Ridistributivo Double)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' EcoschemaClienteContenuto is created only together with EcoschemaCliente, in the
            ' same catch. It is never checked on its own.
            Query = "create table EcoschemaClienteContenuto (ID COUNTER primary key, IDEcoschemaCliente int, IDCategoria int, Ettari Double )"
            ' IDEcoschemaCliente and IDCategoria are plain int columns with no constraint
            ' declared. If this second CREATE throws, EcoschemaCliente stays created, the next
            ' probe succeeds, and this table is not attempted again.
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TABCategorieEcoschemi()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM CategorieEcoschemi"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' The table is created empty. Unlike TabAllarme or TabRincaro, this step seeds no
            ' fixed rows, and EcoschemaID is a plain int with no constraint.
            Query = "create table CategorieEcoschemi (ID COUNTER primary key, Nome text(255), Valore Double, EcoschemaID int)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TABEcoschemi()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM Ecoschemi"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Nome and Anno carry no uniqueness, so the same Nome may be stored for several years,
            ' or twice for one year.
            Query = "create table Ecoschemi (ID COUNTER primary key, Nome text(255), Anno int)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TABEcoschemiRidistributivo()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM EcoschemiRidistributivo"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Valore and Anno are the whole row apart from ID. Nothing is seeded, so on a fresh
            ' file the table starts empty and later gains FMAX with no rows to fill.
            Query = "create table EcoschemiRidistributivo (ID COUNTER primary key, Valore Double, Anno int)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TabDatiSian1()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM DatiSian1"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Same shape as DatiSian2, but with two Doubles, ValoreGruppo and SuperficieGruppo.
            ' Only the COUNTER ID is a key, so repeated CUAA and Anno pairs are accepted.
            Query = "create table DatiSian1 (ID COUNTER primary key, CUAA text(255), Anno int, ValoreGruppo double, SuperficieGruppo double)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TabFixCAA()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' If CAA is missing, this UPDATE throws and the method ends silently. ValoreRifDU is
            ' then not filled either.
            Query = "UPDATE Anagrafica Set CAA=0 WHERE IsNull(CAA)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()

            ' ValoreRifDU was set to 0 on every row by TabValoreDUAnagrafica when the column was
            ' added. This UPDATE catches rows stored since then without a value. A row holding
            ' 12.5 is left alone, because only Null matches.
            Query = "UPDATE Anagrafica Set ValoreRifDU=0 WHERE IsNull(ValoreRifDU)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Catch ex As Exception

        Finally
            ' The connection is closed whether both UPDATEs ran or the Catch swallowed an error,
            ' so this step never holds the file open for the steps after it.
            objConnection.Close()
        End Try
    End Sub
    Private Sub TabDatiBollettiniM()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM DatiBollettiniM"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Unlike DatiBollettini, ID is a COUNTER here and IBAN exists from the start. The
            ' copied row therefore gets an ID assigned by Jet instead of 0.
            Query = "create table DatiBollettiniM (ID COUNTER primary key, Intestato Memo, CC text(255), PrefissoCausale text(255), IBAN text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' The row with ID 0 is copied from DatiBollettini only when DatiBollettiniM has just
            ' been created, so the copy happens once. Checking the count first avoids reading a
            ' row that is not there.
            Query = "SELECT Count(*) FROM DatiBollettini WHERE ID=" & 0
            Dim cmd111 As OleDbCommand = New OleDbCommand(Query, objConnection)
            Dim mdReader11 As OleDbDataReader = cmd111.ExecuteReader
            mdReader11.Read()
            ' Count(*) returns a single row even when nothing matches, so Read always finds a
            ' value. numero is 0 when DatiBollettini has no row with ID 0.
            Dim numero As Integer = CType(mdReader11(0), Integer)

            mdReader11.Close()
            ' Where ID is the primary key, as TabDatiBollettini declares it, numero can only be 0
            ' or 1. A 0 leaves DatiBollettiniM created but empty.
            If numero > 0 Then
                Query = "SELECT * FROM DatiBollettini WHERE ID=" & 0
                Dim cmd1 As OleDbCommand = New OleDbCommand(Query, objConnection)
                Dim mdReader1 As OleDbDataReader = cmd1.ExecuteReader
                mdReader1.Read()
                ' Columns 1 to 4 are copied by position into Intestato, CC, PrefissoCausale and
                ' IBAN, so DatiBollettini must keep that column order. Single quotes are doubled
                ' so the values stay inside the SQL literals.
                Query = "INSERT INTO DatiBollettiniM (Intestato,CC,PrefissoCausale,IBAN) VALUES ('" & mdReader1(1).ToString.Replace("'", "''") & "','" & mdReader1(2).ToString.Replace("'", "''") & "','" & mdReader1(3).ToString.Replace("'", "''") & "','" & mdReader1(4).ToString.Replace("'", "''") & "')"
                ' Null fields arrive as DBNull, whose ToString is empty, so a Null CC is copied as
                ' ''. If the read or this INSERT throws, DatiBollettiniM stays created but empty,
                ' the next probe succeeds, and the copy is not tried again.
                Call New OleDbCommand(Query, objConnection).ExecuteScalar()
                mdReader1.Close()
            End If
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TabAnagraficaArchivio()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Anagrafica is altered by many steps in this file but created by none, so it must
            ' already exist. Otherwise the ALTER in the Catch throws and the exception leaves
            ' AggiornaDB.
            Query = "SELECT count(Archivio) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Anagrafica add column Archivio text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' Existing rows get an empty string instead of Null.
            Query = "UPDATE Anagrafica SET Archivio=''"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TabMandati2()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Anno) FROM Mandati"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Anno gets no fill, so Mandati rows stored before this ALTER keep Null in it.
            Query = "alter table Mandati add column Anno int"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
        ' Anno and SchedaVideo are checked separately, so either one can be added alone. An error
        ' in the first catch stops the second check from running.
        Try

            ' The first Finally closed the connection, so this Open is needed before the second
            ' probe can run.
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(SchedaVideo) FROM Mandati"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' SchedaVideo is text(255) and also gets no fill, so older rows keep Null in it.
            Query = "alter table Mandati add column SchedaVideo text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Creates TessereFidelity on a file that lacks it. This is the first step of the block, so on
    ''' a fresh file it is the first place where an unreachable database throws out of AggiornaDB.
    ''' </summary>
    Private Sub TabFidelity()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM TessereFidelity"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' PuntiA1 to PuntiA10 declare DEFAULT 0, so a new card row starts with ten zero
            ' counters even when its INSERT names none of them; the other columns start Null.
            ' IDCliente is text(255) here, while FattoriBiologico, EcoschemaCliente and Bollettini
            ' declare it as int.
            Query = "create table TessereFidelity (ID COUNTER primary key, Codice text(255), IDCliente text(255), DataIN datetime, note1 text(255), note2 text(255), note3 text(255), note4 text(255), PuntiA1 int DEFAULT 0, PuntiA2 int DEFAULT 0, PuntiA3 int DEFAULT 0, PuntiA4 int DEFAULT 0, PuntiA5 int DEFAULT 0, PuntiA6 int DEFAULT 0, PuntiA7 int DEFAULT 0, PuntiA8 int DEFAULT 0, PuntiA9 int DEFAULT 0, PuntiA10 int DEFAULT 0)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabFatture()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Four probes share one connection. Each Try opens it only if it is closed, so a
            ' failed probe, which leaves it open, does not stop the next table from being checked.
            ' Only a CREATE that throws ends the method.
            Query = "SELECT count(ID) FROM Fatture"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Fatture is created with Numerazione already, while FattureR gets that column later
            ' from TabFattureR3. IPC is added afterwards by TabFatturaIvaPerCassa.
            Query = "create table Fatture (ID COUNTER primary key, Numero int, Giorno int, Mese int, Anno int, Pagamento text(255), ST double, SIN double, SIM double, ARTIVA text(255), Numerazione text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' ClienteFattura and IntestazioneFattura have no ID column, so their probes count
            ' Fattura, the first column of each.
            Query = "SELECT count(Fattura) FROM ClienteFattura"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table ClienteFattura (Fattura int, RagSociale text(255), Cognome text(255), Nome text(255), Via text(255), N text(255), CAP text(255), Città text(255), Piva text(255), CF text(255), Stato text(255), Provincia text(255), Intestazione text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM ContenutoFattura"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Created without Prez3, which TabFattPrez3 adds later in the block;
            ' ContenutoOrdinazione and ContenutoFatturaR have it from creation. Quantità,
            ' PrezzoUni, AliquotaIVA and Sconto are stored as text(255), not as numbers, so any
            ' arithmetic on them needs a conversion when read.
            Query = "create table ContenutoFattura (ID COUNTER primary key, Fattura int, Descrizione text(255), Un text(255), Quantità text(255), PrezzoUni text(255), AliquotaIVA text(255), Sconto text(255), CODICE text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Fattura) FROM IntestazioneFattura"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table IntestazioneFattura (Fattura int, Nome text(255), Via text(255), N text(255), CAP text(255), Citta text(255), Stato text(255), Piva text(255), CF text(255), Reg text(255), Logo text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    ''' <summary>
    ''' The Ricerca On Line settings row (CODICE 0) is added when missing.
    ''' </summary>
    Private Sub TabReteOnLine()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM ReteOnLine"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' ID is a plain int with no primary key, so nothing in the table stops two rows with
            ' the same ID or CODICE. The check below counts by CODICE, not by ID.
            Query = "create table ReteOnLine (ID int, CODICE int, Nome text(255), PasswordX text(255), NomeLocale text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        ' Neither Try above has a Finally, so the connection is normally still open here. The
        ' guard opens it only if it is closed.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The array has a single element. Adding a value to it would run the same count-and-insert
        ' for that CODICE too.
        For Each Chiave As Object In New Object() {0}
            Query = "SELECT count(*) FROM ReteOnLine WHERE CODICE=?"
            Dim cmdConta As OleDbCommand = New OleDbCommand(Query, objConnection)
            ' OleDb binds ? placeholders by position and ignores the name given. "?" is only a
            ' label, so parameters must be added in the order their marks appear in the SQL.
            cmdConta.Parameters.AddWithValue("?", Chiave)
            Dim mdReaderConta As OleDbDataReader = cmdConta.ExecuteReader
            mdReaderConta.Read()
            Dim numero As Integer = CType(mdReaderConta(0), Integer)
            mdReaderConta.Close()
            ' Example: a ReteOnLine that already holds a CODICE 0 row counts 1 and inserts
            ' nothing. An empty one counts 0 and gains the row (0, 0, '', '', '').
            If numero = 0 Then
                Query = "INSERT INTO ReteOnLine (ID,CODICE,Nome,PasswordX,NomeLocale) VALUES (0,?,'','','')"
                Dim cmdRiga As OleDbCommand = New OleDbCommand(Query, objConnection)
                cmdRiga.Parameters.AddWithValue("?", Chiave)
                cmdRiga.ExecuteScalar()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Creates AggiornamentiV on a file that lacks it, and leaves it empty. TabAGGxAGG later in the
    ''' block repeats the same probe on the Numero column and seeds row 1.
    ''' </summary>
    Private Sub TabAGG()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM AggiornamentiV"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' ID is an int primary key, not a COUNTER, so every row needs an explicit ID. No row
            ' is inserted here.
            Query = "create table AggiornamentiV (ID int primary key, Numero int)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    ''' <summary>
    ''' Allarm updates the five alarm slots by ID (0 to 4) and never inserts, so the missing slots are added here.
    ''' </summary>
    Private Sub TabAllarme()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM Allarme"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' ID is an int primary key, not a COUNTER, so the slots below are written with
            ' explicit IDs, and Jet refuses a second row with the same ID.
            Query = "create table Allarme (ID int primary key, Data1 datetime, Ora1 int, Min1 int, Descrizione text(255), OK int)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Each ID is checked on its own. A file holding only IDs 0 and 1 gets rows 2, 3 and 4
        ' added, and its existing two are not touched.
        For Each Chiave As Object In New Object() {0, 1, 2, 3, 4}
            Query = "SELECT count(*) FROM Allarme WHERE ID=?"
            Dim cmdConta As OleDbCommand = New OleDbCommand(Query, objConnection)
            cmdConta.Parameters.AddWithValue("?", Chiave)
            Dim mdReaderConta As OleDbDataReader = cmdConta.ExecuteReader
            mdReaderConta.Read()
            Dim numero As Integer = CType(mdReaderConta(0), Integer)
            mdReaderConta.Close()
            If numero = 0 Then
                Query = "INSERT INTO Allarme (ID,Data1,Ora1,Min1,Descrizione,OK) VALUES (?,?,0,0,'',0)"
                Dim cmdRiga As OleDbCommand = New OleDbCommand(Query, objConnection)
                cmdRiga.Parameters.AddWithValue("?", Chiave)
                ' Bound second, so it fills the second ?, Data1. The explicit OleDbType.Date
                ' passes today's date at midnight. Ora1, Min1 and OK start at 0, and Descrizione
                ' starts empty.
                cmdRiga.Parameters.Add("?", OleDbType.Date).Value = Date.Today
                cmdRiga.ExecuteScalar()
            End If
        Next
    End Sub
    ''' <summary>
    ''' ControlloOnLine reads the row with ID 0, so it is added with this version number when missing.
    ''' </summary>
    Private Sub TabNumeroV()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM TABNumeroV"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' NumeroV is an int column, and ControlloOnLine reads characters 3 to 6 of its text,
            ' so the value needs at least seven digits. Worked example: 1234567 gives the text
            ' "1234567", then 6 + 4 = 10, then 5, then 67, so VERS is "10.5.67".
            Query = "create table TABNumeroV (ID int primary key, NumeroV int)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        For Each Chiave As Object In New Object() {0}
            Query = "SELECT count(*) FROM TABNumeroV WHERE ID=?"
            Dim cmdConta As OleDbCommand = New OleDbCommand(Query, objConnection)
            cmdConta.Parameters.AddWithValue("?", Chiave)
            Dim mdReaderConta As OleDbDataReader = cmdConta.ExecuteReader
            mdReaderConta.Read()
            Dim numero As Integer = CType(mdReaderConta(0), Integer)
            mdReaderConta.Close()
            If numero = 0 Then
                Query = "INSERT INTO TABNumeroV (ID,NumeroV) VALUES (?,?)"
                Dim cmdRiga As OleDbCommand = New OleDbCommand(Query, objConnection)
                cmdRiga.Parameters.AddWithValue("?", Chiave)
                ' NumeroV is written only when row 0 is missing. An existing row 0 keeps its
                ' stored number and is not refreshed here.
                cmdRiga.Parameters.AddWithValue("?", NumeroV)
                cmdRiga.ExecuteScalar()
            End If
        Next
    End Sub
    Private Sub TabOrdinazioni()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Five tables are probed in turn on one connection, each in its own Try. A failing
            ' probe triggers only its own CREATE, and only a CREATE that throws ends the method.
            Query = "SELECT count(ID) FROM Ordinazioni"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Validita and Confermato are text columns added to the same Numero, date and total
            ' fields that Fatture has. ARTIVA and Numerazione are not part of this table.
            Query = "create table Ordinazioni (ID COUNTER primary key, Numero int, Giorno int, Mese int, Anno int, Pagamento text(255), ST double, SIN double, SIM double, Validita text(255), Confermato text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' ClienteOrdinazione copies the ClienteFattura layout, down to the column named
            ' Fattura. It has no ID, so that column is the one the probe counts.
            Query = "SELECT count(Fattura) FROM ClienteOrdinazione"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table ClienteOrdinazione (Fattura int, RagSociale text(255), Cognome text(255), Nome text(255), Via text(255), N text(255), CAP text(255), Città text(255), Piva text(255), CF text(255), Stato text(255), Provincia text(255), Intestazione text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM ContenutoOrdinazione"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table ContenutoOrdinazione (ID COUNTER primary key, Fattura int, Descrizione text(255), Un text(255), Quantità text(255), PrezzoUni text(255), AliquotaIVA text(255), Sconto text(255), CODICE text(255), Prez3 text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Fattura) FROM IntestazioneOrdinazione"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table IntestazioneOrdinazione (Fattura int, Nome text(255), Via text(255), N text(255), CAP text(255), Citta text(255), Stato text(255), Piva text(255), CF text(255), Reg text(255), Logo text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' DatiOrdinazione has the same columns as IntestazioneOrdinazione but an auto-numbered
            ' ID instead of Fattura, so its probe counts ID.
            Query = "SELECT count(ID) FROM DatiOrdinazione"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table DatiOrdinazione (ID COUNTER primary key, Nome text(255), Via text(255), N text(255), CAP text(255), Citta text(255), Stato text(255), Piva text(255), CF text(255), Reg text(255), Logo text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabFornitori()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM Fornitori"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Every column apart from ID, DataNascita and Data is text(255), including postcodes
            ' and phone numbers, so those values are stored exactly as typed, leading zeros
            ' included.
            Query = "create table Fornitori (ID COUNTER primary key, RagioneSociale text(255), Cognome text(255), Nome text(255), CodiceFiscale text(255), DataNascita datetime, Sesso text(255), ResCitta text(255), ResVia text(255), ResN text(255), ResCap text(255), ResStato text(255), DomCitta text(255), DomVia text(255), DomN text(255), DomCap text(255), DomStato text(255), Piva text(255), Mail1 text(255), Mail2 text(255), Tel1 text(255), Tel2 text(255), Fax1 text(255), Fax2 text(255), Cell1 text(255), Cell2 text(255), Nota1 text(255), Nota2 text(255), Nota3 text(255), Nota4 text(255), Data datetime, ResProvincia text(255), DomProvincia text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabFattureR()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM FattureR"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' FattureR starts without Numerazione and NumeroRBis. TabFattureR2 and TabFattureR3,
            ' called right after, add them and set '' on the rows that exist at that moment.
            Query = "create table FattureR (ID COUNTER primary key, Numero int, Giorno int, Mese int, Anno int, Pagamento text(255), ST double, SIN double, SIM double, ARTIVA text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Fattura) FROM ClienteFatturaR"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table ClienteFatturaR (Fattura int, RagSociale text(255), Cognome text(255), Nome text(255), Via text(255), N text(255), CAP text(255), Città text(255), Piva text(255), CF text(255), Stato text(255), Provincia text(255), Intestazione text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM ContenutoFatturaR"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Unlike ContenutoFattura, this table has Prez3 from creation, so no later step alters
            ' it.
            Query = "create table ContenutoFatturaR (ID COUNTER primary key, Fattura int, Descrizione text(255), Un text(255), Quantità text(255), PrezzoUni text(255), AliquotaIVA text(255), Sconto text(255), CODICE text(255), Prez3 text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Fattura) FROM IntestazioneFatturaR"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table IntestazioneFatturaR (Fattura int, Nome text(255), Via text(255), N text(255), CAP text(255), Citta text(255), Stato text(255), Piva text(255), CF text(255), Reg text(255), Logo text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabFattureR2()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(NumeroRBis) FROM FattureR"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table FattureR add column NumeroRBis text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' On a fresh file TabFattureR has just created FattureR with no rows, so this fill
            ' changes nothing. It matters only for a file whose FattureR already held rows.
            Query = "UPDATE FattureR SET NumeroRBis=''"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabFattureR3()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Numerazione) FROM FattureR"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table FattureR add column Numerazione text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' The '' fill runs once, on the start that adds the column. Rows stored later without
            ' Numerazione stay Null, because no default is declared.
            Query = "UPDATE FattureR SET Numerazione=''"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabFattPrez3()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Prez3) FROM ContenutoFattura"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Prez3 gets no fill, so older ContenutoFattura rows keep Null in it.
            Query = "alter table ContenutoFattura add column Prez3 text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub Tab19Client()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Table19 is altered here and in Tab19ModuloMOD2 but created by neither, so it must
            ' already exist. If it does not, the ALTER in the Catch throws and stops AggiornaDB.
            Query = "SELECT count(Clan) FROM Table19"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Table19 add column Clan text(255)"
            Dim ColumnsNumber As OleDbDataAdapter
            ' ExecuteScalar returns Nothing for an ALTER, so ColumnsNumber stays empty. The
            ' variable only receives the discarded result.
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
        End Try
    End Sub
    Private Sub TabBollettini()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM Bollettini"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Versato is not part of the create; TabVersamenti adds it later in the block and sets
            ' it to 'NO'. Contenuto is memo, Importo is a Double, and the three date columns start
            ' Null.
            Query = "create table Bollettini (ID COUNTER primary key, CODBAR text(255), Generato text(255), DataGen datetime, DataScad datetime, Stampato text(255), Spedito text(255), Pagato text(255), Anno int, IDCliente int, IDAgente int, NomeAgente text(255), Prefisso text(255), IBAN text(255), Contenuto memo, Importo double, CifraLettere text(255), ModPag text(255), DataPag datetime)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    ''' <summary>
    ''' The slip data live in the row with ID 0, which Dati Bollettini writes (DatiBoll.AggiornaPrimo).
    ''' </summary>
    Private Sub TabDatiBollettini()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM DatiBollettini"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' ID is an int primary key, not a COUNTER, so rows need an explicit ID such as 0, and
            ' the create seeds no row. IBAN is added later by TABDadiBollettiniIBAN as the fifth
            ' column.
            Query = "create table DatiBollettini (ID int primary key, Intestato memo, CC text(255), PrefissoCausale text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabContenutoBollettini()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM ContenutoBollettini"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Codice, Descrizione, Prezzo and NomeServizio are stored in each row as values of
            ' their own. Editing any other table later leaves the stored lines as they were
            ' written.
            Query = "create table ContenutoBollettini (ID COUNTER primary key, IDBollettino int, IDServizio int, Codice text(255), Descrizione text(255), Prezzo double, NomeServizio text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabFoglioRitiro()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM FoglioRitiro"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' NomeCliente through CFCliente are stored in the row itself, next to IDCliente.
            ' Quantità is a Double here, whereas the invoice and order content tables keep
            ' Quantità as text.
            Query = "create table FoglioRitiro (ID COUNTER primary key, IDCliente int, NomeCliente text(255), CittàCliente text(255), ProvCliente text(255), ViaCliente text(255), NCliente text(255), CapCliente text(255), TelCliente text(255), CFCliente text(255), NomeProdotto text(255), Quantità double, IDMagazzino int, NomeMagazzino text(255), Stato text(255), DataEmissione datetime, DataRitiro datetime)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM IntestazioneFoglioRitiro"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' IntestazioneFoglioRitiro has its own COUNTER ID, unlike the invoice header tables,
            ' so its probe counts ID. FoglioRitiro is a plain int column with no constraint.
            Query = "create table IntestazioneFoglioRitiro (ID COUNTER primary key, FoglioRitiro int, Nome text(255), Via text(255), N text(255), CAP text(255), Citta text(255), Stato text(255), Piva text(255), CF text(255), Reg text(255), Logo text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabIntestazioneBollettini()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM IntestazioneBollettini"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Intestato is memo, as in DatiBollettini. IDBollettino is a plain int column with no
            ' constraint declared.
            Query = "create table IntestazioneBollettini (ID COUNTER primary key, Intestato memo, CC text(255), IDBollettino int)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabClienteBollettini()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM ClienteBollettini"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Jet compares column names without regard to case, so the lowercase idbollettino here
            ' matches IDBollettino written in queries.
            Query = "create table ClienteBollettini (ID COUNTER primary key, idbollettino int, Eseguito text(255), CoFisc text(255), Indirizzo text(255), Cap text(255), Località text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabMaterialeIVAconsigliata()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(IVAconsigliata) FROM Materiale"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Materiale is altered here and by TabMaterialeDistinct but created by neither.
            ' IVAconsigliata gets no fill, so older rows keep Null in it.
            Query = "alter table Materiale add column IVAconsigliata text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabAnagraficaDittaPrivato()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(DittaPrivato) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Anagrafica add column DittaPrivato text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' Every existing client becomes 'P'. FixDB later sets the same 'P' on rows still Null,
            ' so both paths store the same value.
            Query = "UPDATE Anagrafica SET DittaPrivato='P'"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    ''' <summary>
    ''' Makes sure the four services priced from the TabPrezzi tables exist in Servizi and puts their IDs in the hidden boxes that GestServizi compares with.
    ''' </summary>
    Private Sub TabServiziDU()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        ' Row k of Servizi pairs with CaselleID(k), so both arrays must keep the same order and
        ' the same length of four.
        Dim Servizi(,) As String = {{"D.U.", "Domanda Unica"}, {"INT", "Integrato"}, {"BIO", "Biologico"}, {"I.C.", "Indennità Compensativa"}}
        Dim CaselleID() As TextBox = {IDUnica, IDIntegrato, IDBiologico, IDIndennitàCompensativa}
        ' Any error, such as a missing Servizi table or Prezzo column, is swallowed by the empty
        ' Catch. Boxes for services not yet reached keep their previous text.
        Try
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' One pass per service: for k = 2 the code is "BIO", the description is "Biologico"
            ' and the box is IDBiologico.
            For k As Integer = 0 To 3
                Query = "SELECT count(*) FROM Servizi WHERE Codice=?"
                Dim cmdConta As OleDbCommand = New OleDbCommand(Query, objConnection)
                cmdConta.Parameters.AddWithValue("?", Servizi(k, 0))
                Dim mdReaderConta As OleDbDataReader = cmdConta.ExecuteReader
                mdReaderConta.Read()
                Dim numero As Integer = CType(mdReaderConta(0), Integer)
                mdReaderConta.Close()
                ' A missing service is inserted with Prezzo 0. An existing one is left as it is,
                ' even if its description differs.
                If numero = 0 Then
                    Query = "INSERT INTO Servizi (Codice,Descrizione,Prezzo) VALUES (?,?,0)"
                    Dim cmdRiga As OleDbCommand = New OleDbCommand(Query, objConnection)
                    cmdRiga.Parameters.AddWithValue("?", Servizi(k, 0))
                    cmdRiga.Parameters.AddWithValue("?", Servizi(k, 1))
                    cmdRiga.ExecuteScalar()
                End If
                ' ORDER BY ID with a single Read picks the lowest ID when the same Codice appears
                ' more than once, so that row's ID is the one shown in the box.
                Query = "SELECT ID FROM Servizi WHERE Codice=? ORDER BY ID"
                Dim cmdID As OleDbCommand = New OleDbCommand(Query, objConnection)
                cmdID.Parameters.AddWithValue("?", Servizi(k, 0))
                Dim mdReaderID As OleDbDataReader = cmdID.ExecuteReader
                mdReaderID.Read()
                CaselleID(k).Text = mdReaderID(0).ToString
                mdReaderID.Close()
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TabRinnovo()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM Statistica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Statistica has one text column besides its COUNTER ID, and no row is seeded.
            Query = "create table Statistica (ID COUNTER primary key, Valore1 text(255))"
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
        End Try
    End Sub
    ''' <summary>
    ''' The surcharge on the slips (percentage, and whether it applies to Domanda Unica) is kept in the row with ID 0.
    ''' </summary>
    Private Sub TabRincaro()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM Rincaro"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table Rincaro (ID int primary key, Percentuale double, DomandaUnica text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        For Each Chiave As Object In New Object() {0}
            Query = "SELECT count(*) FROM Rincaro WHERE ID=?"
            Dim cmdConta As OleDbCommand = New OleDbCommand(Query, objConnection)
            cmdConta.Parameters.AddWithValue("?", Chiave)
            Dim mdReaderConta As OleDbDataReader = cmdConta.ExecuteReader
            mdReaderConta.Read()
            Dim numero As Integer = CType(mdReaderConta(0), Integer)
            mdReaderConta.Close()
            If numero = 0 Then
                ' A new row 0 starts at 0 percent with DomandaUnica 'NO'. An existing row 0 keeps
                ' whatever it holds. The ID must be given explicitly because the create declares
                ' it an int primary key rather than a COUNTER.
                Query = "INSERT INTO Rincaro (ID,Percentuale,DomandaUnica) VALUES (?,0,'NO')"
                Dim cmdRiga As OleDbCommand = New OleDbCommand(Query, objConnection)
                cmdRiga.Parameters.AddWithValue("?", Chiave)
                cmdRiga.ExecuteScalar()
            End If
        Next
    End Sub
    Private Sub TabDipendentiTip()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Tipologia) FROM Dipendenti"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Dipendenti add column Tipologia text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' Existing Dipendenti rows become 'Interno'. Rows stored later without Tipologia stay
            ' Null, because the column has no default. Anagrafica has its own, separate Tipologia
            ' column.
            Query = "UPDATE Dipendenti SET Tipologia='Interno'"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabMaterialeDistinct()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(CodInterno) FROM Materiale"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' CodInterno gets no fill, so older Materiale rows keep Null in it.
            Query = "alter table Materiale add column CodInterno text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabVersamenti()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Versato) FROM Bollettini"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Bollettini add column Versato text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' Every Bollettini row that exists when the column is added becomes 'NO'. On a fresh
            ' file the table is still empty and nothing changes.
            Query = "UPDATE Bollettini SET Versato='NO'"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    ''' <summary>
    ''' CaricaOpzioni reads the rows AvvisoCompleanni and AutoSaveDB; the missing ones get the values the option boxes start with.
    ''' </summary>
    Private Sub TORVALIOOpzioni()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM TORVALIOOpzioni"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table TORVALIOOpzioni (ID COUNTER primary key, Descrizione text(255), Stato1 text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Each option is a row keyed by its Descrizione text, since ID is a COUNTER; the second
        ' value is the starting Stato1. A file that has AvvisoCompleanni but not AutoSaveDB gains
        ' only the row ('AutoSaveDB', 'Mese').
        Dim Opzioni(,) As String = {{"AvvisoCompleanni", "NO"}, {"AutoSaveDB", "Mese"}}
        For k As Integer = 0 To 1
            Query = "SELECT count(*) FROM TORVALIOOpzioni WHERE Descrizione=?"
            Dim cmdConta As OleDbCommand = New OleDbCommand(Query, objConnection)
            cmdConta.Parameters.AddWithValue("?", Opzioni(k, 0))
            Dim mdReaderConta As OleDbDataReader = cmdConta.ExecuteReader
            mdReaderConta.Read()
            Dim numero As Integer = CType(mdReaderConta(0), Integer)
            mdReaderConta.Close()
            ' An existing option keeps its stored Stato1. Only a Descrizione with no row is
            ' inserted.
            If numero = 0 Then
                Query = "INSERT INTO TORVALIOOpzioni (Descrizione,Stato1) VALUES (?,?)"
                Dim cmdRiga As OleDbCommand = New OleDbCommand(Query, objConnection)
                cmdRiga.Parameters.AddWithValue("?", Opzioni(k, 0))
                cmdRiga.Parameters.AddWithValue("?", Opzioni(k, 1))
                cmdRiga.ExecuteScalar()
            End If
        Next
    End Sub
    Private Sub TabServiziB()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(CodBol) FROM Servizi"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Servizi add column CodBol text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' Rows stored later without CodBol stay Null, because no default is declared for the
            ' column.
            Query = "UPDATE Servizi SET CodBol=''"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    ''' <summary>
    ''' CaricaTABDU and GestServizi read ten price bands, so the table is filled up to ten rows.
    ''' </summary>
    Private Sub TabPrezziDomandaUnica()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM TabPrezziDomandaUnica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table TabPrezziDomandaUnica (ID COUNTER primary key, Da double, A double, Base double, Percentuale double)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' This count runs on every call, whether the table was just created or was already
        ' present, so a file with fewer than ten bands is topped up either way.
        Query = "SELECT count(*) FROM TabPrezziDomandaUnica"
        Dim cmdConta As OleDbCommand = New OleDbCommand(Query, objConnection)
        Dim mdReaderConta As OleDbDataReader = cmdConta.ExecuteReader
        mdReaderConta.Read()
        Dim numero As Integer = CType(mdReaderConta(0), Integer)
        mdReaderConta.Close()
        ' Worked case: 7 rows means rows 8 to 10 are inserted, and 0 rows means ten are inserted.
        ' With 10 or more, numero + 1 is past 10, the loop does not run, and no row is removed.
        For riga As Integer = numero + 1 To 10
            ' Every added band is all zeros, and the COUNTER assigns its ID.
            Query = "INSERT INTO TabPrezziDomandaUnica (Da,A,Base,Percentuale) VALUES (0,0,0,0)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Next
    End Sub
    ''' <summary>
    ''' CaricaTABBIO reads ten price bands, so the table is filled up to ten rows.
    ''' </summary>
    Private Sub TabPrezziBiologico()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM TabPrezziBiologico"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table TabPrezziBiologico (ID COUNTER primary key, Da double, A double, Costo double)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Query = "SELECT count(*) FROM TabPrezziBiologico"
        Dim cmdConta As OleDbCommand = New OleDbCommand(Query, objConnection)
        Dim mdReaderConta As OleDbDataReader = cmdConta.ExecuteReader
        mdReaderConta.Read()
        Dim numero As Integer = CType(mdReaderConta(0), Integer)
        mdReaderConta.Close()
        ' Same top-up to ten rows as TabPrezziDomandaUnica, with each new band's Da, A and Costo
        ' set to 0.
        For riga As Integer = numero + 1 To 10
            Query = "INSERT INTO TabPrezziBiologico (Da,A,Costo) VALUES (0,0,0)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Next
    End Sub
    ''' <summary>
    ''' CaricaTABINT reads one row.
    ''' </summary>
    Private Sub TabPrezziIntegrato()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM TabPrezziIntegrato"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table TabPrezziIntegrato (ID COUNTER primary key, Analisi double, Ha double)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Query = "SELECT count(*) FROM TabPrezziIntegrato"
        Dim cmdConta As OleDbCommand = New OleDbCommand(Query, objConnection)
        Dim mdReaderConta As OleDbDataReader = cmdConta.ExecuteReader
        mdReaderConta.Read()
        Dim numero As Integer = CType(mdReaderConta(0), Integer)
        mdReaderConta.Close()
        ' With an upper bound of 1 the loop runs at most once. numero 0 inserts one row (0, 0);
        ' numero 1 or more inserts none.
        For riga As Integer = numero + 1 To 1
            Query = "INSERT INTO TabPrezziIntegrato (Analisi,Ha) VALUES (0,0)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Next
    End Sub
    ''' <summary>
    ''' CaricaTABIC reads ten price bands, so the table is filled up to ten rows.
    ''' </summary>
    Private Sub TabPrezziIndennitàCompensativa()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM TabPrezziIndennitàCompensativa"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table TabPrezziIndennitàCompensativa (ID COUNTER primary key, Da double, A double, Costo double)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Query = "SELECT count(*) FROM TabPrezziIndennitàCompensativa"
        Dim cmdConta As OleDbCommand = New OleDbCommand(Query, objConnection)
        Dim mdReaderConta As OleDbDataReader = cmdConta.ExecuteReader
        mdReaderConta.Read()
        Dim numero As Integer = CType(mdReaderConta(0), Integer)
        mdReaderConta.Close()
        ' Same top-up to ten bands of (0, 0, 0) as TabPrezziBiologico.
        For riga As Integer = numero + 1 To 10
            Query = "INSERT INTO TabPrezziIndennitàCompensativa (Da,A,Costo) VALUES (0,0,0)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Next
    End Sub
    Private Sub TabModulistica()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM Modulistica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Percorso is memo, so it is not held to the 255-character limit of a Jet text column.
            ' Nome is text(255).
            Query = "create table Modulistica (ID COUNTER primary key, Nome text(255), Percorso memo)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    ''' <summary>
    ''' Each Anagrafica column is checked on its own, in the order the code reads them by position (34 to 39).
    ''' </summary>
    Private Sub EttariPlus()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Six probes share one connection, each in its own Try. A file that already has Ettari
            ' and Comuni gets only the other four columns.
            Query = "SELECT count(Ettari) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Ettari, EttariBio and EttariInd are text(255) filled with the text '0', while Comuni
            ' and IDAgente are int filled with the number 0. FixDB repeats these same values for
            ' rows still Null.
            Query = "alter table Anagrafica add column Ettari text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE Anagrafica SET Ettari='0'"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Comuni) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Anagrafica add column Comuni int"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE Anagrafica SET Comuni=0"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(IDAgente) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Each fill runs only right after its own ALTER, so a value already stored in an
            ' existing column is never overwritten.
            Query = "alter table Anagrafica add column IDAgente int"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE Anagrafica SET IDAgente=0"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(NomeAgente) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Anagrafica add column NomeAgente text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE Anagrafica SET NomeAgente=''"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(EttariBio) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Anagrafica add column EttariBio text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE Anagrafica SET EttariBio='0'"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(EttariInd) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Anagrafica add column EttariInd text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE Anagrafica SET EttariInd='0'"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabIvaFatture()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM IvaFatture"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' IVA1 to IVA4 are four Doubles per IDFattura. Nothing stops two rows for one
            ' IDFattura, and no row is seeded.
            Query = "create table IvaFatture (ID COUNTER primary key, IDFattura int, IVA1 double, IVA2 double, IVA3 double, IVA4 double)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabIvaFattureR()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM IvaFattureR"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table IvaFattureR (ID COUNTER primary key, IDFattura int, IVA1 double, IVA2 double, IVA3 double, IVA4 double)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabIvaRicFisc()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM IvaRicFisc"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table IvaRicFisc (ID COUNTER primary key, IDFattura int, IVA1 double, IVA2 double, IVA3 double, IVA4 double)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabIvaOrdinazioni()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM IvaOrdinazioni"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' IvaOrdinazioni keeps the IvaFatture layout, including the column name IDFattura.
            Query = "create table IvaOrdinazioni (ID COUNTER primary key, IDFattura int, IVA1 double, IVA2 double, IVA3 double, IVA4 double)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabIvaPreventivi()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM IvaPreventivi"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table IvaPreventivi (ID COUNTER primary key, IDFattura int, IVA1 double, IVA2 double, IVA3 double, IVA4 double)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub Tab19ModuloMOD2()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Note3) FROM Table19"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Note3 is memo, so it is not held to the 255-character text limit. As in Tab19Client,
            ' the scalar result is discarded.
            Query = "alter table Table19 add column Note3 memo"
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
        End Try
    End Sub
    ''' <summary>
    ''' Fills the Null values left in the Anagrafica columns added by the earlier steps, with the values the code inserts for new clients.
    ''' </summary>
    Private Sub FixDB()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try
            ' The seven UPDATEs run in order inside one Try. The first one to throw, for instance
            ' on a missing column, skips all those after it, and the error is swallowed.
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "UPDATE Anagrafica Set DittaPrivato='P' WHERE IsNull(DittaPrivato)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' IsNull in the WHERE clause picks only rows with no value: a row with Ettari '3'
            ' stays '3', and one with Null becomes '0'.
            Query = "UPDATE Anagrafica Set Ettari='0' WHERE IsNull(Ettari)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE Anagrafica Set Comuni=0 WHERE IsNull(Comuni)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE Anagrafica Set IDAgente=0 WHERE IsNull(IDAgente)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE Anagrafica Set NomeAgente='' WHERE IsNull(NomeAgente)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE Anagrafica Set EttariBio='0' WHERE IsNull(EttariBio)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE Anagrafica Set EttariInd='0' WHERE IsNull(EttariInd)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TabFatturaIvaPerCassa()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(IPC) FROM Fatture"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Fatture add column IPC int"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' Every Fatture row present when IPC is added gets 0. Rows stored later without IPC
            ' stay Null, because no default is declared.
            Query = "UPDATE Fatture SET IPC=0"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabAnagraficaCliAttivi()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Attivo) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Anagrafica add column Attivo text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' Existing clients start active, with 'SI'. TabAnagraficaCliAttivi2, outside the
            ' block, fills Nulls the same way on every start.
            Query = "UPDATE Anagrafica SET Attivo='SI'"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabCoordStamp()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM CoordStamp"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' One row per Nome, with X and Y as Doubles. None is seeded here.
            Query = "create table CoordStamp (ID COUNTER primary key, Nome text(255), X double, Y double)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    ''' <summary>
    ''' VaggDB and MODVaggDB use the row with ID 1 of AggiornamentiV.
    ''' </summary>
    Private Sub TabAGGxAGG()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' The probe checks Numero rather than ID. Once TabAGG has run, both columns exist and
            ' the create below is skipped.
            Query = "SELECT count(Numero) FROM AggiornamentiV"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Same definition as in TabAGG, which runs earlier in the block, so on a normal run
            ' this CREATE is not reached.
            Query = "create table AggiornamentiV (ID int primary key, Numero int)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        For Each Chiave As Object In New Object() {1}
            Query = "SELECT count(*) FROM AggiornamentiV WHERE ID=?"
            Dim cmdConta As OleDbCommand = New OleDbCommand(Query, objConnection)
            cmdConta.Parameters.AddWithValue("?", Chiave)
            Dim mdReaderConta As OleDbDataReader = cmdConta.ExecuteReader
            mdReaderConta.Read()
            Dim numero As Integer = CType(mdReaderConta(0), Integer)
            mdReaderConta.Close()
            If numero = 0 Then
                ' Row 1 starts with Numero 0. An existing row 1 keeps its Numero.
                Query = "INSERT INTO AggiornamentiV (ID,Numero) VALUES (?,0)"
                Dim cmdRiga As OleDbCommand = New OleDbCommand(Query, objConnection)
                cmdRiga.Parameters.AddWithValue("?", Chiave)
                cmdRiga.ExecuteScalar()
            End If
        Next
    End Sub
    Private Sub TabAnagraficaClientiTIPOLOGIA()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Tipologia) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Anagrafica add column Tipologia text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' Existing clients get an empty Tipologia. This Anagrafica column is separate from the
            ' Dipendenti column of the same name.
            Query = "UPDATE Anagrafica SET Tipologia=''"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabAnagraficaMandatoRevoca()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Mandato and Revoca are probed in separate Try blocks on one connection, so each is
            ' added and set to 'NO' on its own.
            Query = "SELECT count(Mandato) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Anagrafica add column Mandato text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE Anagrafica SET Mandato='NO'"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Revoca) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Anagrafica add column Revoca text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE Anagrafica SET Revoca='NO'"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    Private Sub TabAnagraficaRecesso()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(Recesso) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Once this ALTER succeeds, AggiornaBlocco001 finds Recesso, and later starts skip the
            ' whole first block of AggiornaDB, this method included.
            Query = "alter table Anagrafica add column Recesso text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE Anagrafica SET Recesso='NO'"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        End Try
    End Sub
    ''' <summary>
    ''' Rows inserted without Attivo would match neither Attivo filter of AnagraficaClienti, so they are marked active.
    ''' </summary>
    Private Sub TabAnagraficaCliAttivi2()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Open is inside the Try as well, so a missing column, table or file is swallowed and
            ' Finally closes the connection. This step never stops start-up.
            Query = "UPDATE Anagrafica Set Attivo='SI' WHERE IsNull(Attivo)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Catch ex As Exception

        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TABDadiBollettiniIBAN()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Called on every start. Once IBAN exists the probe passes, so the '' fill below
            ' happens only on the start that adds the column.
            Query = "SELECT count(IBAN) FROM DatiBollettini"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' On a DatiBollettini made by TabDatiBollettini, IBAN becomes the fifth column, at
            ' index 4, which is the position TabDatiBollettiniM copies as IBAN.
            Query = "alter table DatiBollettini add column IBAN text(255)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            Query = "UPDATE DatiBollettini SET IBAN=''"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TabPrezziDomandaUnicaStorico()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM TabPrezziDomandaUnicaStorico"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Same band columns as TabPrezziDomandaUnica, plus Anno. Unlike that table, no rows
            ' are seeded, so it starts empty.
            Query = "create table TabPrezziDomandaUnicaStorico (ID COUNTER primary key, Anno int, Da double, A double, Base double, Percentuale double)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TabValoreDUAnagrafica()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ValoreRifDU) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Anagrafica add column ValoreRifDU double"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' Existing clients get 0. Rows added later without a value are set to 0 on each start
            ' by TabFixCAA, which runs after this step.
            Query = "UPDATE Anagrafica SET ValoreRifDU=0"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TabCodiceLettere()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM CodiceLettere"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' IDCLi, Codice and Inviata are plain ints. No row is seeded, and no uniqueness is
            ' declared on IDCLi and Codice.
            Query = "create table CodiceLettere (ID COUNTER primary key, IDCLi int, Codice int, Inviata int)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TabCAA()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM CAA"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Colore is stored as an int, and the table starts empty.
            Query = "create table CAA (ID COUNTER primary key, Nome text(255), Descrizione text(255), Colore int, Note text(255))"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TabMandati()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM Mandati"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Mandati is created without Anno and SchedaVideo; TabMandati2 adds them later on the
            ' same start.
            Query = "create table Mandati (ID COUNTER primary key, Nome text(255), IDCli int, Firmato text(255), Problematiche text(255), Appuntamento text(255), DataAppuntamento datetime, Nota memo)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
    Private Sub TabAnagraficaCAA()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(CAA) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table Anagrafica add column CAA int"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
            ' Existing clients get CAA 0. Rows left Null later are set to 0 on each start by
            ' TabFixCAA.
            Query = "UPDATE Anagrafica SET CAA=0"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Finally
            objConnection.Close()
        End Try
    End Sub
End Class
