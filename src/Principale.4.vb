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

        Dim connMySQL As New MySqlConnection("Data Source=" & DBHost_COL & ";" & "Database=" & DBNome_COL & ";User=" & DBUser_COL & ";Password=" & DBPass_COL & ";Connect Timeout=15;")

        Dim NomeF As String = Space(255)

        Dim VolNameF As String = Space(255)

        Dim ris As Long
        ' The two 255-character buffers match the sizes passed alongside them to
        ' GetVolumeInformation.
        Dim unit As String = "C:\"
        Dim VolName As String = NomeF
        Dim VolNameSize As Integer = 255
        Dim SerialN As Integer
        Dim MaxCompLength As Integer
        Dim FileFlags As Integer
        Dim FileSystemN As String = VolNameF
        Dim FileSystemNameSize As Integer = 255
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
        queryM = "SELECT NumeroV FROM TABNumeroV WHERE ID=" & 0
        ctmd = New OleDbCommand(queryM, objConnection)
        Lettore = ctmd.ExecuteReader()
        ' A row with ID 0 must exist in TABNumeroV. If it doesn't, reading Lettore(0) throws, and
        ' that happens before the Try.
        Lettore.Read()
        Dim RisultatoNV As Object
        RisultatoNV = Lettore(0)
        Lettore.Close()

        ' The stored value must have at least 7 characters. The digit at index 3 is added
        ' numerically to 6, then the digit at index 4 and the two at 5–6 follow. For example
        ' "ABC1234" gives "7.2.34". A shorter value throws outside the Try.
        VERS = (6 + RisultatoNV.ToString.Substring(3, 1)) & "." & RisultatoNV.ToString.Substring(4, 1) & "." & RisultatoNV.ToString.Substring(5, 2) & ""

        ' Every error from here on is swallowed, so an offline or failing server never stops
        ' start-up.
        Try
            ConnessioneInternet()
            ' The server is contacted only for these three StatoInternet values set by
            ' ConnessioneInternet. Any other value skips the whole exchange.
            If Connessione = True And (StatoInternet = 81 Or StatoInternet = 18 Or StatoInternet = 82) Then
                If connMySQL.State = ConnectionState.Closed Then connMySQL.Open()
                queryM = "SELECT count(*) FROM `Utenze` WHERE `Numero`=@Numero AND `Prodotto`=@Prodotto"
                Dim cmdM = New MySqlCommand(queryM, connMySQL)
                cmdM.Parameters.AddWithValue("@Numero", NMACCHINA)
                cmdM.Parameters.AddWithValue("@Prodotto", NomeProdotto)
                Dim mdReaderM As MySqlDataReader = cmdM.ExecuteReader()
                mdReaderM.Read()
                Dim ris1 As Integer = CType(mdReaderM(0), Integer)
                ' The reader must be closed before cmdM runs again on the same connection.
                mdReaderM.Close()
                ' Month and day are not zero-padded, so the 5th of March gives a "-3-5" ending.
                Dim DataV As Object = Date.Today.Year & "-" & Date.Today.Month & "-" & Date.Today.Day
                ' The same command is reused. @Numero and @Prodotto stay attached, so the UPDATE
                ' and INSERT below see all five parameters.
                cmdM.Parameters.AddWithValue("@Data", DataV)
                cmdM.Parameters.AddWithValue("@DEMO", ST)
                cmdM.Parameters.AddWithValue("@Vers", VERS)
                ' UPDATE never touches PrimaData. It is written only by the INSERT, with the same
                ' @Data value, so it keeps the first date this serial was seen.
                If ris1 > 0 Then
                    queryM = "UPDATE `Utenze` SET `Data`=@Data,`DEMO`=@DEMO,`Vers`=@Vers WHERE `Numero`=@Numero AND `Prodotto`=@Prodotto" : Dim ColumnsNumberM As MySqlDataAdapter
                    cmdM.CommandText = queryM
                    ColumnsNumberM = cmdM.ExecuteScalar
                Else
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
        Dim TrovatoRecesso As Boolean
        ' This local connection shadows the class field of the same name. The field is left
        ' untouched here.
        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()

            Dim Query = "SELECT count(Recesso) FROM Anagrafica"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()

            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

            TrovatoRecesso = True
        Catch ex As Exception
            TrovatoRecesso = False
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
            FixDB()
            TabFatturaIvaPerCassa()
            TabAnagraficaCliAttivi()
            TabCoordStamp()
            TabAGGxAGG()
            TabAnagraficaClientiTIPOLOGIA()
            TabAnagraficaMandatoRevoca()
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

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(ID) FROM ConfrontoCUAA"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            ' Any failure of the probe is taken to mean the object is missing. If the file is
            ' locked or unreachable, the create fails too, and that error leaves this method
            ' uncaught.
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "create table ConfrontoCUAA (ID COUNTER primary key, ElencoCUAA text(255),  FileCUAA text(255))"
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
        End Try
    End Sub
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
            Query = "create table DatiSian2 (ID COUNTER primary key, CUAA text(255), Anno int, Valore double)"
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
        End Try
    End Sub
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
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
            Query = "alter table FattoriBiologico add column IntArgu int"
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
        End Try
    End Sub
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
            Query = "create table FattoriBiologico (ID COUNTER primary key, IDCliente int, OlivoMin15 int, OlivoMag15 int, AgrumiMin15 int, AgrumiMag15 int, Legumi int, Semi int, Vigne int)"
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
        End Try
    End Sub
    Private Sub TABEcoschemaCliente2()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(max2) FROM EcoschemaCliente"
            Dim ctm = New OleDbCommand(Query, objConnection)
            Dim mdReader As OleDbDataReader = ctm.ExecuteReader()
            mdReader.Read()
            Dim ris1 As Object
            ris1 = mdReader(0)
            mdReader.Close()

        Catch ex As Exception
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "alter table EcoschemaCliente  add column max2 Double"
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
            ' Existing rows get 0 instead of Null. Rows inserted later get Null unless the
            ' inserting code sets max2, because no default is declared.
            Query = "UPDATE EcoschemaCliente Set max2='0'"
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
        End Try
    End Sub
    Private Sub TABEcoschemiRidistributivo2()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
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
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
            ' Existing rows get 14. No default is declared, so later rows get Null unless they are
            ' written with a value.
            Query = "UPDATE EcoschemiRidistributivo Set FMAX='14'"
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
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
            Query = "create table EcoschemaCliente (ID COUNTER primary key, IDCliente int, Anno int, Ettari Double, Totale Double, Ridistributivo Double)"
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
            ' EcoschemaClienteContenuto is created only together with EcoschemaCliente, in the
            ' same catch. It is never checked on its own.
            Query = "create table EcoschemaClienteContenuto (ID COUNTER primary key, IDEcoschemaCliente int, IDCategoria int, Ettari Double )"
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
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
            Query = "create table CategorieEcoschemi (ID COUNTER primary key, Nome text(255), Valore Double, EcoschemaID int)"
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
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
            Query = "create table Ecoschemi (ID COUNTER primary key, Nome text(255), Anno int)"
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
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
            Query = "create table EcoschemiRidistributivo (ID COUNTER primary key, Valore Double, Anno int)"
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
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
            Query = "create table DatiSian1 (ID COUNTER primary key, CUAA text(255), Anno int, ValoreGruppo double, SuperficieGruppo double)"
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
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
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar

            Query = "UPDATE Anagrafica Set ValoreRifDU=0 WHERE IsNull(ValoreRifDU)"
            Dim ColumnsNumber2 As OleDbDataAdapter
            ColumnsNumber2 = New OleDbCommand(Query, objConnection).ExecuteScalar
        Catch ex As Exception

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
            Query = "create table DatiBollettiniM (ID COUNTER primary key, Intestato Memo, CC text(255), PrefissoCausale text(255), IBAN text(255))"
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
            ' The row with ID 0 is copied from DatiBollettini only when DatiBollettiniM has just
            ' been created, so the copy happens once. Checking the count first avoids reading a
            ' row that is not there.
            Query = "SELECT Count(*) FROM DatiBollettini WHERE ID=" & 0
            Dim cmd111 As OleDbCommand = New OleDbCommand(Query, objConnection)
            Dim mdReader11 As OleDbDataReader = cmd111.ExecuteReader
            mdReader11.Read()
            Dim numero As Integer = CType(mdReader11(0), Integer)

            mdReader11.Close()
            If numero > 0 Then
                Query = "SELECT * FROM DatiBollettini WHERE ID=" & 0
                Dim cmd1 As OleDbCommand = New OleDbCommand(Query, objConnection)
                Dim mdReader1 As OleDbDataReader = cmd1.ExecuteReader
                mdReader1.Read()
                ' Columns 1 to 4 are copied by position into Intestato, CC, PrefissoCausale and
                ' IBAN, so DatiBollettini must keep that column order. Single quotes are doubled
                ' so the values stay inside the SQL literals.
                Query = "INSERT INTO DatiBollettiniM (Intestato,CC,PrefissoCausale,IBAN) VALUES ('" & mdReader1(1).ToString.Replace("'", "''") & "','" & mdReader1(2).ToString.Replace("'", "''") & "','" & mdReader1(3).ToString.Replace("'", "''") & "','" & mdReader1(4).ToString.Replace("'", "''") & "')"
                Dim ColumnsNumberM As OleDbDataAdapter
                ColumnsNumberM = New OleDbCommand(Query, objConnection).ExecuteScalar
                mdReader1.Close()
            End If
        End Try
    End Sub
    Private Sub TabAnagraficaArchivio()

        Dim objConnection As OleDbConnection
        objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim Query As String
        Try

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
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
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
            ' Existing rows get an empty string instead of Null.
            Query = "UPDATE Anagrafica SET Archivio=''"
            Dim ColumnsNumberM As OleDbDataAdapter
            ColumnsNumberM = New OleDbCommand(Query, objConnection).ExecuteScalar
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
            Query = "alter table Mandati add column Anno int"
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
        End Try
        ' Anno and SchedaVideo are checked separately, so either one can be added alone. An error
        ' in the first catch stops the second check from running.
        Try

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
            Query = "alter table Mandati add column SchedaVideo text(255)"
            Dim ColumnsNumber As OleDbDataAdapter
            ColumnsNumber = New OleDbCommand(Query, objConnection).ExecuteScalar
        End Try
    End Sub
End Class
