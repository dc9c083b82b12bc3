''' <summary>
''' A Windows Forms editor for the Nimet table: on load it fills DataGridView1 with id, name and
''' birth date, and picking a grid row loads that record into TextBox1 and DateTimePicker1. The
''' toolbar buttons start a new entry, save it as an insert or an update, or delete the selected
''' record. The shared fields lngValittuId (selected id), blnUusi (new-entry mode) and blnPoistotila
''' (delete mode, which stops grid events from reloading the editor) carry state between these
''' handlers. Each database action opens its own connection from strConnectCommand, and a successful
''' save or delete calls ListGridViewing again so the grid matches the table.
''' </summary>
Public Class Form3
    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Aloitussijainti
        StartPosition = FormStartPosition.CenterScreen
        ' Luodaan data.
        ListGridViewing()
    End Sub

    Private Sub SuljeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SuljeToolStripMenuItem.Click
        Me.Close()                                                                         ' Suljetaan form
    End Sub

    ' ----------------  LUODAAN GRIDVIEW -------------------
    Private Sub ListGridViewing()
        ' Layout is suspended while the grid is rebuilt; the catch branch below must also call
        ' ResumeLayout because its Exit Sub skips the call at the end.
        Me.SuspendLayout()
        '
        Dim dt As New DataTable
        ' These columns are given only a name, so they take the default String type: id is held as
        ' text and the birth date as preformatted text, so sorting that column sorts as text (for
        ' example 01.05.1990 comes before 02.01.1980).
        Dim column = New DataColumn("id")
        Dim column1 = New DataColumn("Nimi")
        Dim column2 = New DataColumn("Syntymäpäivä")
        Dim strSQL As String = "SELECT id,nimi,syntymapvm FROM Nimet order by nimi"
        ' Luodaan sarakkeet
        dt.Columns.Add(column)
        dt.Columns.Add(column1)
        dt.Columns.Add(column2)
        ' The name box is cleared on every refresh, so after a save or delete the editor starts
        ' empty.
        TextBox1.Text = ""

        ' Hae tiedot tietokannasta ja täytä datagridview

        Try
            Using dbConnection As IDbConnection = CreateConnection(strConnectCommand)
                dbConnection.Open()

                Using dbReader As IDataReader = ExecuteReader(strSQL, dbConnection)
                    While dbReader.Read()
                        Dim dtr As DataRow = dt.NewRow
                        dtr("id") = GetValueOrDefault(Of Long)(dbReader, "id")
                        dtr("Nimi") = GetValueOrDefault(Of String)(dbReader, "nimi")
                        ' A null birth date becomes an empty string; otherwise a date such as 7
                        ' March 1990 is shown as 07.03.1990.
                        Dim pv = GetValueOrDefault(Of DateTime?)(dbReader, "syntymapvm")
                        dtr("Syntymäpäivä") = If(pv.HasValue, pv.Value.ToString("dd.MM.yyyy"), "")
                        dt.Rows.Add(dtr)
                    End While
                    dbReader.Close()
                End Using
                dbConnection.Close()
            End Using
        Catch ex As Exception
            ' On failure the grid keeps its previous DataSource and the status label keeps its old
            ' count.
            MessageBox.Show("Virhe tietokantayhteyden muodostamisessa: " & ex.Message, "Virhe", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.ResumeLayout()
            Exit Sub
        End Try

        ' Siirretään data gridview:hen.
        With DataGridView1
            .DataSource = dt
            .EnableHeadersVisualStyles = False
            Dim header As New DataGridViewCellStyle
            header.BackColor = Color.Green
            header.ForeColor = Color.White
            header.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            header.Alignment = DataGridViewContentAlignment.MiddleLeft
            .ColumnHeadersDefaultCellStyle = header
            .ColumnHeadersHeight = 25

            ' The id column stays in the bound table while hidden, so the click handlers can still
            ' read it from the row's cells.
            .Columns("id").Visible = False                            ' Tehdään kentästä ID näkymätön.

            .Columns("Nimi").Width = 150                              ' Asetetaan sarakkeen leveys.
            .Columns("Nimi").DefaultCellStyle.Padding = New Padding(10, 0, 0, 0) 'vasen margin
            .Columns("Nimi").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns("Syntymäpäivä").Width = 100
            .Columns("Syntymäpäivä").DefaultCellStyle.Padding = New Padding(10, 0, 0, 0) 'vasen margin
            .Columns("Syntymäpäivä").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' Nimi takes whatever width the other visible column leaves, so the grid is filled
            ' edge to edge.
            .Columns("Nimi").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill ' Täytetään koko gridin leveys.

            ' Format applies thousands grouping with the current culture's separator, so 1234 rows
            ' appear as 1,234 or 1 234.
            ToolStripStatusLabel1.Text = " Tietueita " & Format(.Rows.Count, "#,##0") & " kpl"

        End With
        Me.ResumeLayout()
    End Sub

    ' GRIDIN KLIKKAUS 
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' The first selected row is used, not the clicked cell's row index; with no selection the
        ' id is reset to 0, which makes save and delete do nothing.
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim row As DataGridViewRow = DataGridView1.SelectedRows(0)
            ' The id arrives as text from the String column and is converted before it is stored
            ' in the shared selection field.
            lngValittuId = Convert.ToInt32(row.Cells("Id").Value)
            ' While delete mode is on, a click only records the id and does not reload the editor
            ' fields.
            If blnPoistotila = False Then
                SubLueData(lngValittuId)
            End If
        Else
            lngValittuId = 0
        End If
    End Sub

    ' ----------------  LUKEE AINEISTON ------------------------

    Private Sub SubLueData(lngValittuId As Long)
        ' Varmistetaan, että lngValittuId on kelvollinen
        If lngValittuId <= 0 Then Return
        Cursor.Current = Cursors.WaitCursor ' Vaihdetaan kursori latausyritykseksi
        TextBox1.Clear()
        Try
            Using dbConnection As IDbConnection = CreateConnection(strConnectCommand)
                dbConnection.Open()
                ' The placeholder style is chosen from the connection's type name: a named @Id for
                ' SqlConnection, otherwise a positional ? where the parameter's name is not what
                ' binds it.
                Dim isSqlServer As Boolean = dbConnection.GetType().Name.Contains("SqlConnection")
                Dim strSQL As String = If(isSqlServer, "Select * FROM Nimet WHERE id=@Id", "Select * FROM Nimet WHERE id=?")
                Using dbCommand As IDbCommand = dbConnection.CreateCommand
                    dbCommand.CommandText = strSQL
                    AddParameter(dbCommand, If(isSqlServer, "@Id", "p1"), lngValittuId)
                    Using dbReader As IDataReader = dbCommand.ExecuteReader()
                        ' If no row matches, the name box stays cleared and the date picker keeps
                        ' its previous value.
                        If dbReader.Read Then
                            TextBox1.Text = GetValueOrDefault(Of String)(dbReader, "Nimi")
                            ' The raw column value is passed on so that DBNull can be handled by
                            ' the date helper.
                            AsetaPvmKontrolliin(DateTimePicker1, dbReader("syntymapvm"))
                        End If
                        dbReader.Close()
                    End Using
                End Using
                dbConnection.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show("Virhe tietokantayhteyden lukemisessa: " & ex.Message, "Virhe", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Cursor.Current = Cursors.Default ' Asetetaan hiiren kursori takaisin normaaliksi
        End Try
    End Sub

    ''' <summary>
    ''' The picker's checkbox marks whether a date exists. A null or unconvertible value shows today
    ''' but unchecked, so a later save writes DBNull rather than today's date.
    ''' </summary>
    Private Sub AsetaPvmKontrolliin(dtp As DateTimePicker, arvo As Object)
        dtp.ShowCheckBox = True
        If IsDBNull(arvo) OrElse arvo Is Nothing Then
            dtp.Value = Date.Today
            dtp.Checked = False
        Else
            Try
                Dim d As Date = Convert.ToDateTime(arvo)
                dtp.Value = d
                dtp.Checked = True
            Catch
                dtp.Value = Date.Today
                dtp.Checked = False
            End Try
        End If
    End Sub

    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        Dim row As DataGridViewRow = DataGridView1.Rows(e.RowIndex)
        ' Cell 0 is the hidden id because id was the first column added to the bound table.
        lngValittuId = CLng(row.Cells(0).Value)
        If blnPoistotila = False Then
            SubLueData(lngValittuId)
        End If
    End Sub

    ' ----------------  TALLENTAA AINEISTON ------------------

    Private Sub SubTallennaData(id As Integer)
        ' Tarkistetaan pakolliset kentät Jos välejä...
        If TextBox1.Text.Trim() = "" Then
            ' A name that is empty or only spaces blocks the save, so no database call is made.
            MsgBox("Nimi puuttuu", MsgBoxStyle.Exclamation, "Virhe")
            Exit Sub
        End If
        Try
            Dim strSQL As String = ""
            ' Id 0 means the record is new; any other value updates that row.
            If id = 0 Then
                ' Both statements use positional placeholders, so the parameters below must be
                ' added in the same order: name, date, then id.
                strSQL = "INSERT INTO nimet (nimi, syntymapvm) VALUES (?, ?)"
            Else
                strSQL = "UPDATE nimet SET nimi=?, syntymapvm=? WHERE id=?"
            End If

            Using dbConnection As IDbConnection = CreateConnection(strConnectCommand)
                dbConnection.Open()

                Using dbCommand As IDbCommand = dbConnection.CreateCommand()
                    dbCommand.CommandText = strSQL
                    ' Lisää parametrit
                    AddParameter(dbCommand, "@nimi", TextBox1.Text)
                    ' Tarkista DateTimePicker1:n arvo
                    Dim syntpvm As Object = If(DateTimePicker1.Checked, CObj(DateTimePicker1.Value), DBNull.Value)
                    ' An unchecked picker stores NULL as the birth date instead of the picker's
                    ' displayed value.
                    AddParameter(dbCommand, "@syntpvm", syntpvm)
                    If id <> 0 Then
                        AddParameter(dbCommand, "@id", id) ' Jos päivitetään, lisätään id
                    End If

                    ' The affected-row count is not checked here, so an update for an id that no
                    ' longer exists still reports success.
                    dbCommand.ExecuteNonQuery()
                End Using
            End Using

            ' Näytetään käyttäjälle vahvistus
            Dim strMessage = If(id = 0, "Tiedot tallennettu!", "Tiedot päivitetty!")
            MsgBox(strMessage, MsgBoxStyle.Information, "Valmis")
            ' New-entry mode ends, and the grid reload also clears the name box.
            blnUusi = False
            ListGridViewing()
        Catch ex As Exception
            MsgBox("Virhe tallennuksessa: " & ex.Message, MsgBoxStyle.Exclamation, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' A provider-neutral parameter with no DbType set, so its type is inferred from the value by
    ''' the provider.
    ''' </summary>
    Private Sub AddParameter(command As IDbCommand, name As String, value As Object)
        Dim param As IDbDataParameter = command.CreateParameter()
        param.ParameterName = name
        param.Value = value
        command.Parameters.Add(param)
    End Sub
    ' ---------------------------  UUSI -------------------------------
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Only the name is cleared; the date picker and lngValittuId keep their values until the
        ' save.
        blnUusi = True                                                              ' Uusi -tila on päällä
        TextBox1.Text = ""
        TextBox1.Focus()                                                    ' Asetetaan kursori nimikenttään
    End Sub

    ' ------------------ TALLENNA --------------------------
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' New-entry mode takes priority over any selected row, so Save always inserts while it is
        ' on.
        If blnUusi Then
            SubTallennaData(0)                                                      ' Uusi tietue tallennetaan
        Else
            If lngValittuId = 0 Then                                               ' Ei ole valittu tietuetta
                MsgBox("Ei tallennettavaa dataa.", MsgBoxStyle.Exclamation, "Virhe")
            Else
                ' CInt narrows the Long id, so an id beyond the Integer range raises an overflow
                ' that the save routine's catch does not cover.
                SubTallennaData(CInt(lngValittuId))                                       ' Muokattu tietue tallennetaan
            End If
        End If
    End Sub

    ' ------------------ POISTA ----------------------------
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' In new-entry mode Delete only cancels the unsaved entry and never touches the database.
        If blnUusi Then
            blnUusi = False
            TextBox1.Text = ""                                                     ' Tyhjennetään lomakkeen tiedot
        ElseIf lngValittuId = 0 Then
            Exit Sub
        Else
            PoistaData(lngValittuId)                                    ' Valittu rivitietue on poistettavaksi
        End If
    End Sub

    Private Sub PoistaData(Id As Long)
        ' Varmistetaan, että Id on kelvollinen
        If Id = 0 Then Exit Sub

        ' An id of 0 returns before this Try, so the Finally reset of blnPoistotila runs only for
        ' nonzero ids.
        Try
            ' Näytetään varoitus- ja vahvistusdialogi käyttäjälle ennen poistoa
            Dim strMessage As String = "Varoitus: Poistetaanko datatietue '" & TextBox1.Text & "' tietokannasta?"
            ' The prompt shows the current name box text, which is the record loaded by the last
            ' selection.
            Dim dialogResult = MessageBox.Show(strMessage, "Poista tietue", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            ' Jos käyttäjä valitsee "Kyllä", suoritetaan poisto
            If dialogResult = DialogResult.Yes Then
                Using dbConnection As IDbConnection = CreateConnection(strConnectCommand)
                    dbConnection.Open()

                    ' Tarkistetaan tietolähteen tyyppi, jotta voidaan käyttää oikeaa parametriformaattia
                    Dim isSqlServer As Boolean = dbConnection.GetType().Name.Contains("SqlConnection")

                    ' Rakennetaan parametrisoitu SQL-lause käyttäen oikean tietolähteen formaattia
                    Dim strSQL As String
                    If isSqlServer Then
                        strSQL = "DELETE FROM [Nimet] WHERE [id] = @Id"
                    Else
                        strSQL = "DELETE FROM [Nimet] WHERE [id] = ?"
                    End If

                    Using dbCommand As IDbCommand = dbConnection.CreateCommand()
                        dbCommand.CommandText = strSQL
                        ' Lisätään parametri poistotunnistetta (Id) varten
                        Dim param As IDbDataParameter = dbCommand.CreateParameter()
                        param.ParameterName = If(isSqlServer, "@Id", "p1")
                        ' The id is typed explicitly as Int64 to match the Long value being
                        ' passed.
                        param.DbType = DbType.Int64
                        param.Value = Id
                        dbCommand.Parameters.Add(param)

                        ' Suoritetaan poistokomento ja tarkistetaan muuttuneiden rivien määrä
                        Dim rowsAffected As Integer = dbCommand.ExecuteNonQuery()

                        ' Varmistetaan, että tietue on todellakin poistettu
                        If rowsAffected > 0 Then
                            ' Clearing the selected id after a delete keeps later save or delete
                            ' clicks from targeting the removed row.
                            MessageBox.Show("Tiedot poistettu onnistuneesti.", "Onnistui", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' Tyhjennetään lomake ja päivitetään data
                            TextBox1.Text = ""
                            lngValittuId = 0
                            ListGridViewing()
                        Else
                            ' Zero affected rows leaves the form and the selection unchanged and
                            ' only warns the user.
                            MessageBox.Show("Poistettavaa tietuetta ei löytynyt tunnisteella: " & Id, "Huomautus", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End Using
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show("Virhe poistossa: " & ex.Message, "Virhe", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Varmistetaan, että blnPoistotila asetetaan takaisin oletusarvoon
            blnPoistotila = False
        End Try
    End Sub
End Class
