' Pravidla souboru INI, na kterých stojí celý program.
Public Class IniSouborTesty
    <Fact>
    Public Sub ČteBezOhleduNaVelikostAZapisujeNaSvéMísto()
        Dim cesta As String = Složka & "pravidla.ini"
        File.Delete(cesta)
        Dim ini As New IniSoubor(cesta)
        Assert.Equal("výchozí", ini.ReadString("A", "x", "výchozí"))
        ini.WriteString("A", "x", 1)
        ' The comment and the blank line become part of section A. Writing y then inserts it after
        ' the comment, the last non-blank line.
        File.AppendAllText(cesta, "; poznámka" & vbLf & vbLf & "[B]" & vbLf & " Klíč = Hodnota " & vbLf)
        ini.WriteString("a", "y", 2)
        ' Only the text after the first = is replaced, so " Klíč =" keeps its spacing.
        ini.WriteString("b", "KLÍČ", "nová")
        ini.WriteString("C", "z", 3)
        Assert.Equal({"[A]", "x=1", "; poznámka", "y=2", "", "[B]", " Klíč =nová", "[C]", "z=3"}, File.ReadAllLines(cesta))
        Assert.Equal("nová", ini.ReadString("b", "klíč", ""))
        Assert.Equal(2, ini.ReadInteger("A", "Y", 0))
        Assert.Equal(5, ini.ReadInteger("A", "chybí", "5"))
    End Sub
End Class
