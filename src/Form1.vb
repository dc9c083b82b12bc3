Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' Shows one Monday-to-Sunday week of notes in seven columns and keeps them in the kalenteri table,
''' one row per day keyed by pvm. A week change, a search and closing the form all save changed
''' notes through TallennaMuistiot before anything else happens.
''' </summary>
Public Class Form1

    ' Näytettävän viikon maanantai
    Private dtmViikonAlku As Date
    ' Viikonpäivien otsikot ja muistiot maanantaista sunnuntaihin. Muistion Tag pitää
    ' tietokannasta luetun tekstin, jotta vain muuttuneet tallennetaan.
    Friend lblPaivat(6) As Label
    Friend txtMuistiot(6) As TextBox

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Monon ToolStripTextBox saa muuten leveydeksi nollan
        ToolStripTextBox1.TextBox.MinimumSize = New Size(150, 0)
        ' Tietokanta ohjelman kansiossa; ensimmäisellä käynnistyksellä se kopioidaan tyhjästä pohjasta
        strDatabase = "TeamNote.accdb"
        ' The database path is built from the program folder rather than the working directory,
        ' and it must be set before the copy check and the first load.
        strConnectCommand = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(Application.StartupPath, strDatabase)
        CheckIfDataBaseExist(strDatabase, "TeamNotePohja.accdb")

        ' Päivän otsikko ylärivillä ja muistio sen alla
        For i As Integer = 0 To 6
            ' Column i holds day i counted from Monday, so the array index is also the day offset
            ' that both load and save use.
            lblPaivat(i) = New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
            txtMuistiot(i) = New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ScrollBars = ScrollBars.Vertical}
            TableLayoutPanel1.Controls.Add(lblPaivat(i), i, 0)
            TableLayoutPanel1.Controls.Add(txtMuistiot(i), i, 1)
        Next
        ' On this first call the Tags are still Nothing, and CStr turns that into an empty string,
        ' so TallennaMuistiot writes nothing while dtmViikonAlku is unset.
        PaivitaViikonPaivamaarat(Date.Today)
    End Sub

    ' Näyttää viikon, johon pvm kuuluu, ja lataa sen muistiot
    Public Sub PaivitaViikonPaivamaarat(pvm As Date)
        ' Saving must come before dtmViikonAlku moves, because rows are dated as dtmViikonAlku
        ' plus the column; saving afterwards would file the notes under the new week.
        TallennaMuistiot()
        ' DayOfWeek counts Sunday as 0, so (DayOfWeek + 6) Mod 7 is the number of days since
        ' Monday: Wednesday 13 March 2030 gives 2, which leads to Monday 11 March, and Sunday
        ' gives 6.
        dtmViikonAlku = pvm.Date.AddDays(-((pvm.DayOfWeek + 6) Mod 7))
        For i As Integer = 0 To 6
            lblPaivat(i).Text = dtmViikonAlku.AddDays(i).ToString("dddd " & strDateformat)
            txtMuistiot(i).Text = ""
        Next

        Try
            Using TietokantaYhteys As New OleDbConnection(strConnectCommand)
                ' The half-open range still catches a Sunday pvm that has a time of day. The ?
                ' placeholders bind by position, so the parameters must be added in this order.
                Dim komento As New OleDbCommand("SELECT pvm, data1 FROM kalenteri WHERE pvm >= ? AND pvm < ?", TietokantaYhteys)
                komento.Parameters.AddWithValue("@alku", dtmViikonAlku)
                komento.Parameters.AddWithValue("@loppu", dtmViikonAlku.AddDays(7))
                Dim adapteri As New OleDbDataAdapter(komento)
                Dim dataTaulu As New DataTable
                TietokantaYhteys.Open()
                adapteri.Fill(dataTaulu)
                For Each rivi As DataRow In dataTaulu.Rows
                    ' Rows inside the range always give an offset of 0 to 6: 13 March with Monday
                    ' 11 March lands in column 2. If a day has several rows, the last one wins.
                    txtMuistiot((CDate(rivi("pvm")).Date - dtmViikonAlku).Days).Text = rivi("data1").ToString()
                Next
            End Using
        Catch ex As Exception
            MessageBox.Show("Tietokantavirhe: " & ex.Message)
        End Try

        For i As Integer = 0 To 6
            ' The loaded text, or an empty string after a failed load, is the baseline that saving
            ' compares against.
            txtMuistiot(i).Tag = txtMuistiot(i).Text
        Next
    End Sub

    ' Tallentaa muuttuneet muistiot: päivän rivi päivitetään, ja jos sitä ei ole, se lisätään
    Private Sub TallennaMuistiot()
        Try
            Using TietokantaYhteys As New OleDbConnection(strConnectCommand)
                TietokantaYhteys.Open()
                For i As Integer = 0 To 6
                    If txtMuistiot(i).Text <> CStr(txtMuistiot(i).Tag) Then
                        ' The UPDATE runs first, and the INSERT runs only when no row was touched.
                        ' Both statements take data1 before pvm to match the order in which the
                        ' parameters are added.
                        For Each sqlLause As String In {"UPDATE kalenteri SET data1 = ? WHERE pvm = ?", "INSERT INTO kalenteri (data1, pvm) VALUES (?, ?)"}
                            Dim komento As New OleDbCommand(sqlLause, TietokantaYhteys)
                            komento.Parameters.AddWithValue("@data1", txtMuistiot(i).Text)
                            komento.Parameters.AddWithValue("@pvm", dtmViikonAlku.AddDays(i))
                            If komento.ExecuteNonQuery() > 0 Then Exit For
                        Next
                        ' Tag changes only after a successful write, so a failure leaves this note
                        ' and the later ones marked as changed for the next save.
                        txtMuistiot(i).Tag = txtMuistiot(i).Text
                    End If
                Next
            End Using
        Catch ex As Exception
            MessageBox.Show("Tietokantavirhe: " & ex.Message)
        End Try
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        TallennaMuistiot()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        PaivitaViikonPaivamaarat(dtmViikonAlku.AddDays(-7))
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        PaivitaViikonPaivamaarat(dtmViikonAlku.AddDays(7))
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Form3.Show()
    End Sub

    ' Enter hakukentässä hakee sanaa muistioista ja näyttää tulokset
    Private Sub ToolStripTextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            TallennaMuistiot()
            Form2.Show()
            Form2.SuoritaHaku(ToolStripTextBox1.Text)
        End If
    End Sub

End Class
