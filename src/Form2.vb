' Shows search results from the kalenteri table: SuoritaHaku finds rows whose data1 contains the
' search text, binds them to the grid newest first, styles it and puts the hit count in the title.
' The grid stays empty until SuoritaHaku is called. Double-clicking a result moves Form1's week
' view to that row's date, clears Form1's search box and closes this form.
Imports System.Data.OleDb

Public Class Form2

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub


    ' Suorita haku
    Public Sub SuoritaHaku(ByVal hakusana As String)

        'SQL-lause
        Dim sqlLause As String = "SELECT pvm, data1 FROM kalenteri WHERE data1 LIKE ? ORDER BY pvm DESC"

        Try
            Using TietokantaYhteys As New OleDbConnection(Kirjasto.strConnectCommand)
                Dim komento As New OleDbCommand(sqlLause, TietokantaYhteys)
                ' OleDb matches the ? placeholder by position, so the name "@haku" is not used.
                ' The wildcards give a contains-match: "kok" finds "Viikon kokous". An empty term
                ' becomes "%%", which matches every non-null data1.
                komento.Parameters.AddWithValue("@haku", "%" & hakusana & "%")
                
                'Adapteri tietolukemien palauttamiseen
                Dim adapteri As New OleDbDataAdapter(komento)
                Dim dataTaulu As New DataTable
                ' The connection is opened here, and leaving the Using block closes it.
                TietokantaYhteys.Open()
                adapteri.Fill(dataTaulu)


                'Lisätään data DataGridView:iin
                DataGridView1.DataSource = dataTaulu

                'Ylätunnisteen tyyli
                DataGridView1.EnableHeadersVisualStyles = False
                Dim headerStyle As New DataGridViewCellStyle()
                headerStyle.BackColor = Color.Green
                headerStyle.ForeColor = Color.White
                headerStyle.Font = New Font("Segoe UI", 9, FontStyle.Bold)
                headerStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView1.ColumnHeadersDefaultCellStyle = headerStyle
                DataGridView1.ColumnHeadersHeight = 25

                'Solun tyyli
                If DataGridView1.Columns.Count >= 2 Then
                    DataGridView1.Columns("pvm").HeaderText = "Päivämäärä"
                    DataGridView1.Columns("pvm").DefaultCellStyle.Padding = New Padding(10, 0, 10, 0)
                    DataGridView1.Columns("pvm").Width = 100
                    DataGridView1.Columns("pvm").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    DataGridView1.Columns("data1").HeaderText = "Sisältö"
                    DataGridView1.Columns("data1").DefaultCellStyle.Padding = New Padding(10, 0, 0, 0)
                    ' The content column takes the width left over after the fixed 100-pixel date
                    ' column.
                    DataGridView1.Columns("data1").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End If
            End Using
            ' This line runs only when the query succeeded, because any exception jumps straight
            ' to Catch.
            Me.Text = "Haun tulokset" & " (" & DataGridView1.RowCount & ")"
        Catch ex As Exception
            MessageBox.Show("Tietokantavirhe: " & ex.Message)
        End Try
    End Sub



    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick

        ' A RowIndex of -1 means the column header was double-clicked, so that click is ignored.
        If e.RowIndex >= 0 Then
            ' Hae valitun rivin päivämäärä
            Dim valittuPaivamaara As Date = CDate(DataGridView1.Rows.Item(e.RowIndex).Cells("pvm").Value)
            ' Muokkaa Form1:n kalenteri näyttämään tämä päivä
            Form1.PaivitaViikonPaivamaarat(valittuPaivamaara)
            'Tyhjennä haku
            Form1.ToolStripTextBox1.Text = ""
            Me.Close()
        End If
    End Sub

End Class
