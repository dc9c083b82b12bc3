Imports System.IO
Imports System.Reflection
Imports Xunit

' Lomakkeita käytetään niiden oletusilmentyminä, kuten ohjelma itse ne yhdistää.
Public Class TeamNoteTests
    Implements IDisposable

    ''' <summary>
    ''' Each property returns the My.Forms default instance, the same object that Form1 reaches when
    ''' it calls Form2 or Form3, so the tests inspect exactly what the handlers change.
    ''' </summary>
    Private ReadOnly Property Form1 As Form1
        Get
            Return Global.TeamNote.My.MyProject.Forms.Form1
        End Get
    End Property

    Private ReadOnly Property Form2 As Form2
        Get
            Return Global.TeamNote.My.MyProject.Forms.Form2
        End Get
    End Property

    Private ReadOnly Property Form3 As Form3
        Get
            Return Global.TeamNote.My.MyProject.Forms.Form3
        End Get
    End Property

    ' Käynnistää ohjelman tyhjällä tietokannalla
    Public Sub New()
        ' xUnit creates a new instance for every test, so each test deletes the database; the Load
        ' run by Show then copies the template and opens the current week.
        File.Delete(Path.Combine(Application.StartupPath, "TeamNote.accdb"))
        Form1.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The list is copied first because closing a form removes it from OpenForms; closing Form1
        ' also saves its notes through FormClosing.
        For Each lomake As Form In Application.OpenForms.Cast(Of Form)().ToList()
            lomake.Close()
        Next
    End Sub

    ' Vastaa toiminnon aikana jokaiseen viestiruutuun Kyllä (tai OK) ja palauttaa niiden otsikot
    Private Shared Function Vastaa(toiminto As Action) As List(Of String)
        Dim otsikot As New List(Of String)
        ' A Windows Forms timer ticks only while messages are pumped, which happens while toiminto
        ' waits in a modal loop. Each tick records the title of every open modal form and closes
        ' it by setting DialogResult. Disposing the timer after toiminto returns stops it from
        ' answering later dialogs.
        Using ajastin As New Timer With {.Interval = 50}
            AddHandler ajastin.Tick, Sub()
                                         For Each viesti As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                             otsikot.Add(viesti.Text)
                                             viesti.DialogResult = DialogResult.Yes
                                         Next
                                     End Sub
            ajastin.Start()
            toiminto()
        End Using
        Return otsikot
    End Function

    Private Shared Sub Kutsu(kohde As Object, kasittelija As String, e As EventArgs)
        ' This invokes a private handler by name with the form itself as sender; a wrong name
        ' makes GetMethod return Nothing and the call fail.
        kohde.GetType().GetMethod(kasittelija, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(kohde, {kohde, e})
    End Sub

    <Fact>
    Public Sub Kaynnistys_KopioiPohjanJaNayttaaTamanViikon()
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "TeamNote.accdb")))
        Dim maanantai = Date.Today.AddDays(-((Date.Today.DayOfWeek + 6) Mod 7))
        For i As Integer = 0 To 6
            ' EndsWith is used because each label starts with the weekday name.
            Assert.EndsWith(maanantai.AddDays(i).ToString(strDateformat), Form1.lblPaivat(i).Text)
        Next
    End Sub

    <Fact>
    Public Sub Muistio_TallentuuViikonVaihdossaJaSulkiessa()
        ' 13 March 2030 is a Wednesday, so the week starts on Monday 11 March and column 1 is
        ' Tuesday 12 March.
        Form1.PaivitaViikonPaivamaarat(#3/13/2030#)
        Form1.txtMuistiot(1).Text = "Hammaslääkäri"
        ' Moving a week ahead saves the note and clears column 1; moving back reloads it from the
        ' database.
        Form1.ToolStripButton2.PerformClick()
        Assert.Equal("", Form1.txtMuistiot(1).Text)
        Form1.ToolStripButton1.PerformClick()
        Assert.Equal("Hammaslääkäri", Form1.txtMuistiot(1).Text)

        ' Muutettu muistio päivittää päivän rivin, ja sulkeminen tallentaa sen
        Form1.txtMuistiot(1).Text = "Hammaslääkäri klo 10"
        ' Close saves through FormClosing, and the next Show gets a fresh default instance that
        ' opens on today's week, so the test navigates back to the note. A single kalenteri row
        ' proves that the second save updated the existing row instead of inserting another.
        Form1.Close()
        Form1.Show()
        Form1.PaivitaViikonPaivamaarat(#3/12/2030#)
        Assert.Equal("Hammaslääkäri klo 10", Form1.txtMuistiot(1).Text)
        Assert.Equal(1, GetRowCount("SELECT COUNT(*) FROM kalenteri"))
    End Sub

    <Fact>
    Public Sub Haku_LoytaaMuistionJaAvaaSenViikon()
        Form1.PaivitaViikonPaivamaarat(#3/12/2030#)
        Form1.txtMuistiot(1).Text = "Hammaslääkäri"
        ' Changing weeks saves the first note, and the search handler saves the second before
        ' searching; only the first note matches.
        Form1.PaivitaViikonPaivamaarat(#5/22/2030#)
        Form1.txtMuistiot(2).Text = "Palaveri"
        Form1.ToolStripTextBox1.Text = "Hammas"
        Kutsu(Form1, "ToolStripTextBox1_KeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal("Haun tulokset (1)", Form2.Text)
        Assert.Equal("Hammaslääkäri", Form2.DataGridView1.Rows(0).Cells("data1").Value)

        ' Double-clicking the first result is expected to open that note's week in Form1, clear
        ' the search box and close the results form.
        Kutsu(Form2, "DataGridView1_CellDoubleClick", New DataGridViewCellEventArgs(0, 0))
        Assert.EndsWith(#3/12/2030#.ToString(strDateformat), Form1.lblPaivat(1).Text)
        Assert.Equal("Hammaslääkäri", Form1.txtMuistiot(1).Text)
        Assert.Equal("", Form1.ToolStripTextBox1.Text)
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is Form2)
    End Sub

    <Fact>
    Public Sub Merkkipaivat_LisaaMuokkaaJaPoistaa()
        Form1.ToolStripButton3.PerformClick()
        Form3.ToolStripButton1.PerformClick()
        Form3.TextBox1.Text = "Virtanen Matti"
        Form3.DateTimePicker1.Value = #5/4/1980#
        Form3.DateTimePicker1.Checked = True
        ' Each save is wrapped in Vastaa so that its dialogs are answered. The record without a
        ' checked date is expected to show an empty birthday cell.
        Vastaa(AddressOf Form3.ToolStripButton2.PerformClick)
        Form3.ToolStripButton1.PerformClick()
        Form3.TextBox1.Text = "Aalto Liisa"
        Form3.DateTimePicker1.Checked = False
        Vastaa(AddressOf Form3.ToolStripButton2.PerformClick)
        Dim rivit = Form3.DataGridView1.Rows
        Assert.Equal(" Tietueita 2 kpl", Form3.ToolStripStatusLabel1.Text)
        Assert.Equal({"Aalto Liisa", ""}, {rivit(0).Cells("Nimi").Value, rivit(0).Cells("Syntymäpäivä").Value})
        Assert.Equal({"Virtanen Matti", "04.05.1980"}, {rivit(1).Cells("Nimi").Value, rivit(1).Cells("Syntymäpäivä").Value})

        ' Listasta valittu nimi päivitetään, ei kopioida
        Form3.DataGridView1.CurrentCell = rivit(1).Cells("Nimi")
        ' DataGridViewCellEventArgs takes the column index first, so this is column 1 of row 1.
        Kutsu(Form3, "DataGridView1_CellContentClick", New DataGridViewCellEventArgs(1, 1))
        Assert.Equal("Virtanen Matti", Form3.TextBox1.Text)
        Form3.TextBox1.Text = "Virtanen Matti J."
        Vastaa(AddressOf Form3.ToolStripButton2.PerformClick)
        ' The count stays at two, so saving a selected record changes it instead of adding a copy.
        Assert.Equal(" Tietueita 2 kpl", Form3.ToolStripStatusLabel1.Text)
        Assert.Equal("Virtanen Matti J.", Form3.DataGridView1.Rows(1).Cells("Nimi").Value)

        ' Poisto kysyy ja poistaa
        Form3.DataGridView1.CurrentCell = Form3.DataGridView1.Rows(0).Cells("Nimi")
        Kutsu(Form3, "DataGridView1_CellContentClick", New DataGridViewCellEventArgs(1, 0))
        ' The titles come back in order: the delete confirmation, which is answered Yes, and then
        ' the success message.
        Assert.Equal({"Poista tietue", "Onnistui"}, Vastaa(AddressOf Form3.ToolStripButton3.PerformClick))
        Assert.Equal(" Tietueita 1 kpl", Form3.ToolStripStatusLabel1.Text)
        Assert.Equal("Virtanen Matti J.", Form3.DataGridView1.Rows(0).Cells("Nimi").Value)
    End Sub

    <Fact>
    Public Sub Merkkipaivat_TyhjaNimiTorjutaan()
        Form1.ToolStripButton3.PerformClick()
        Form3.ToolStripButton1.PerformClick()
        Form3.TextBox1.Text = "  "
        ' A name of only spaces is expected to raise one error dialog and leave Nimet empty.
        Assert.Equal({"Virhe"}, Vastaa(AddressOf Form3.ToolStripButton2.PerformClick))
        Assert.Equal(0, GetRowCount("SELECT COUNT(*) FROM Nimet"))
    End Sub

    <Fact>
    Public Sub Kirjasto_EpaonnistunutKirjoitusEiOleHiljainen()
        ' Each write helper must let a failing statement throw: a missing table for the first two,
        ' and a SqlConnection without a connection string for the third.
        Assert.ThrowsAny(Of Exception)(Sub() UpdateWithSQL("UPDATE puuttuva SET x = 1"))
        Assert.ThrowsAny(Of Exception)(Sub() UpdateWithSQLandConnection("UPDATE puuttuva SET x = 1", strConnectCommand))
        Assert.ThrowsAny(Of Exception)(Sub() UpdateWithSQLserver(New System.Data.SqlClient.SqlConnection(), "UPDATE Nimet SET nimi = nimi"))
    End Sub
End Class
