Imports System.IO
Imports System.Reflection
Imports Xunit

' Lomakkeita käytetään niiden oletusilmentyminä, kuten ohjelma itse ne yhdistää.
Public Class TeamNoteTests
    Implements IDisposable

    Private ReadOnly Property Form1 As Form1
        Get
            Return Global.TeamNote.My.MyProject.Forms.Form1
        End Get
    End Property

    ' Käynnistää ohjelman tyhjällä tietokannalla
    Public Sub New()
        File.Delete(Path.Combine(Application.StartupPath, "TeamNote.accdb"))
        Form1.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each lomake As Form In Application.OpenForms.Cast(Of Form)().ToList()
            lomake.Close()
        Next
    End Sub

    Private Shared Sub Kutsu(kohde As Object, kasittelija As String, e As EventArgs)
        kohde.GetType().GetMethod(kasittelija, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(kohde, {kohde, e})
    End Sub

    <Fact>
    Public Sub Kaynnistys_KopioiPohjanJaNayttaaTamanViikon()
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "TeamNote.accdb")))
        Dim maanantai = Date.Today.AddDays(-((Date.Today.DayOfWeek + 6) Mod 7))
        For i As Integer = 0 To 6
            Assert.EndsWith(maanantai.AddDays(i).ToString(strDateformat), Form1.lblPaivat(i).Text)
        Next
    End Sub

    <Fact>
    Public Sub Muistio_TallentuuViikonVaihdossaJaSulkiessa()
        Form1.PaivitaViikonPaivamaarat(#3/13/2030#)
        Form1.txtMuistiot(1).Text = "Hammaslääkäri"
        Form1.ToolStripButton2.PerformClick()
        Assert.Equal("", Form1.txtMuistiot(1).Text)
        Form1.ToolStripButton1.PerformClick()
        Assert.Equal("Hammaslääkäri", Form1.txtMuistiot(1).Text)

        ' Muutettu muistio päivittää päivän rivin, ja sulkeminen tallentaa sen
        Form1.txtMuistiot(1).Text = "Hammaslääkäri klo 10"
        Form1.Close()
        Form1.Show()
        Form1.PaivitaViikonPaivamaarat(#3/12/2030#)
        Assert.Equal("Hammaslääkäri klo 10", Form1.txtMuistiot(1).Text)
        Assert.Equal(1, GetRowCount("SELECT COUNT(*) FROM kalenteri"))
    End Sub
End Class
