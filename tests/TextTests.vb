Public Class TextTests
    <Fact>
    Public Sub ogni_coppia_di_tag_del_codice_taglia_un_testo_di_spieg_rtf()
        ' Climbs four folders from the test output folder to reach src beside it, so the check
        ' depends on that build layout.
        Dim src = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "src"))
        Dim inizi As New SortedSet(Of String), fini As New SortedSet(Of String)
        For Each f In IO.Directory.GetFiles(src, "*.vb")
            For Each riga In IO.File.ReadAllLines(f)
                ' Lines starting with an apostrophe are skipped, so commented-out tags are not
                ' required. A tag after code on the same line still counts.
                If riga.Trim().StartsWith("'") Then Continue For
                ' Only quoted tags with exactly two digits match. The SortedSet stores each number
                ' once, however many times it appears.
                For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(riga, """probl_(\d\d)""") : inizi.Add(m.Groups(1).Value) : Next
                For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(riga, """f\.i\.n\.e\.(\d\d)""") : fini.Add(m.Groups(1).Value) : Next
            Next
        Next
        Assert.True(inizi.Count >= 40)
        ' Both sets are sorted, so equality means the same numbers in the same order: no start tag
        ' without an end tag, and the reverse.
        Assert.Equal(inizi, fini)

        Dim tagliati = Esegui(Function()
                                  Dim testi As New List(Of String)
                                  MainForm.rtbm.LoadFile("spieg.rtf")
                                  For Each n In inizi
                                      ' Find returns the first occurrence, or -1 when the tag is
                                      ' missing. "probl_" plus two digits is 8 characters, hence
                                      ' the +8 offsets.
                                      Dim inizio = MainForm.rtbm.Find("probl_" & n), fine = MainForm.rtbm.Find("f.i.n.e." & n)
                                      Assert.True(inizio >= 0 And fine > inizio + 8, "probl_" & n)
                                      MainForm.rtbm.SelectionStart = inizio + 8
                                      ' Example: with probl_05 at 100 and f.i.n.e.05 at 150, the
                                      ' selection starts at 108 and is 42 characters long, exactly
                                      ' the text between the tags.
                                      MainForm.rtbm.SelectionLength = fine - inizio - 8
                                      ' Going through rtb turns the selected RTF into plain Text
                                      ' for the emptiness and tag checks.
                                      MainForm.rtb.Rtf = MainForm.rtbm.SelectedRtf
                                      testi.Add(MainForm.rtb.Text)
                                  Next
                                  Return testi
                              End Function)
        For Each t In tagliati
            Assert.NotEmpty(t.Trim())
            Assert.DoesNotContain("probl_", t)
            Assert.DoesNotContain("f.i.n.e.", t)
        Next
    End Sub

    <Fact>
    Public Sub la_lezione_mostra_il_testo_del_problema_con_i_dati_da_copiare()
        Apri(7)
        Premi(MainForm.inizio)
        Dim testo = Esegui(Function() MainForm.rtb.Text)
        Assert.Contains("37 magliette", testo)
        Assert.Contains("42€", testo)
        Assert.Contains("24€", testo)
    End Sub

    <Fact>
    Public Sub prep_testi_non_lascia_vuota_nessuna_spiegazione()
        Dim testi = Esegui(Function()
                               entrata.inizializza()
                               ' Reads the values of all public static fields named spieg_ after
                               ' inizializza has filled them.
                               Return GetType(prep_testo).GetFields(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static).Where(Function(c) c.Name.StartsWith("spieg_")).Select(Function(c) c.GetValue(Nothing)).ToList()
                           End Function)
        ' Exactly 21 such fields are expected. IsType fails on Nothing, so a field left unset is
        ' also caught.
        Assert.Equal(21, testi.Count)
        For Each t In testi
            Assert.IsType(Of String)(t)
            Assert.NotEmpty(CStr(t))
        Next
    End Sub
End Class
