Imports System.Drawing.Imaging

' Start, výběr sekce a položky a přetažení souborů do editoru.
Public Class OknoTesty
    ''' <summary>
    ''' Lower-case section and key names exercise IniSoubor's case-insensitive matching. Slot 2 is
    ''' left without a Položka2 key.
    ''' </summary>
    Const Základ As String =
        "[Global]" & vbLf & "Celkem=12" & vbLf & "Opacity=80" & vbLf &
        "[Skin]" & vbLf & "cl3=-65536" & vbLf &
        "[JmenoPolžekSekce1]" & vbLf & "Položka1=Hra" & vbLf & "Položka3=Editor" & vbLf &
        "[jmenopolžeksekce2]" & vbLf & "položka1=Kalkulačka" & vbLf &
        "[Hra]" & vbLf & "Hod=Akční" & vbLf & "Cil=/bin/sh" & vbLf & "tex=Popis hry" & vbLf & "Sta=30" & vbLf

    <Fact>
    Public Sub StartUkážePoložkyBarvuPočetAPrůhlednost()
        Using okno As Form1 = Otevři(Základ)
            Assert.Equal("Hra", okno.pbtn1.Text)
            ' With no Položka2 key, the slot 2 button is expected to be disabled.
            Assert.False(okno.pbtn2.Enabled)
            Assert.True(okno.pbtn3.Enabled)
            Assert.Equal("12", okno.Label3.Text)
            ' The cl3 colour is expected on both the item panel and the sample box.
            Assert.Equal(Color.Red.ToArgb(), okno.panelpoložky.BackColor.ToArgb())
            Assert.Equal(Color.Red.ToArgb(), okno.TextBox11.BackColor.ToArgb())
            Assert.Equal(80D, okno.NumericUpDown4.Value)
            ' Opacity=80 is expected both in the spinner and as form opacity 0.8.
            Assert.Equal(0.8, okno.Opacity, 2)
        End Using
    End Sub

    <Fact>
    Public Sub KlikNaSekciNačteJejíPoložkyAVyčistíDetail()
        Using okno As Form1 = Otevři(Základ)
            Klikni(okno.pbtn1)
            ' Switching section replaces the item buttons and resets the detail area to the title
            ' text with no picture.
            Klikni(okno.sBtn2)
            Assert.Equal("Kalkulačka", okno.pbtn1.Text)
            Assert.Equal("", okno.pbtn3.Text)
            Assert.Equal("Gold! EasyStart 6", okno.Label1.Text)
            Assert.Equal("", okno.TextBox1.Text)
            Assert.Null(okno.PictureBox1.Image)
        End Using
    End Sub

    <Fact>
    Public Sub KlikNaPoložkuUkážeJejíÚdajeAHvězdyPásma()
        ' Vlastní obrázky hvězd s odlišnou šířkou: Sta=30 patří do pásma 3.
        For i As Integer = 0 To 5
            ' Each image is 10+i pixels wide, so the width read back tells which file was loaded:
            ' 13 means index 3.
            Using obr As New Bitmap(10 + i, 1)
                obr.Save(Složka & "pop/test" & i & ".jpg", ImageFormat.Jpeg)
            End Using
        Next
        ' The appended lower-case [global] section also matches "Global", and Najdi finds
        ' Popularity there because the earlier section holds no such key.
        Using okno As Form1 = Otevři(Základ & "[global]" & vbLf & "Popularity=test" & vbLf)
            Klikni(okno.pbtn1)
            Assert.Equal("Hra", okno.Label1.Text)
            Assert.Equal("Akční", okno.Label2.Text)
            Assert.Equal("Popis hry", okno.TextBox1.Text)
            Assert.Equal("30", okno.Label3.Text)
            Assert.Equal(13, okno.PictureBox1.Image.Width)
            Assert.NotNull(okno.PictureBox2.Image)
            Assert.NotNull(okno.PictureBox3.Image)
        End Using
    End Sub

    <Fact>
    Public Sub PřetaženéSouboryVyplníCílIObrázekSNáhledem()
        Dim obrázek As String = Složka & "náhled.png"
        Using obr As New Bitmap(7, 5)
            obr.Save(obrázek, ImageFormat.Png)
        End Using
        Using okno As Form1 = Otevři(Základ)
            Pusť(okno.TextBox3, "/bin/sh")
            Pusť(okno.TextBox4, obrázek)
            ' Přetažený text, ne soubory, pole nezmění.
            Dim text As New DragEventArgs(New DataObject("/bin/ls"), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
            Vyvolej(okno.TextBox3, "OnDragDrop", text)
            Vyvolej(okno.TextBox4, "OnDragDrop", text)
            Assert.Equal("/bin/sh", okno.TextBox3.Text)
            Assert.Equal(obrázek, okno.TextBox4.Text)
            ' The 7x5 image saved above is expected as the preview, recognised by its width.
            Assert.Equal(7, okno.PictureBox4.Image.Width)
            Assert.Equal(Color.PaleGreen, okno.TextBox4.BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub JenSouborKterýNeníObrázkemOhlásíChybuAVyprázdníPole()
        Dim text As String = Složka & "neni-obrazek.jpg"
        ' The file has a .jpg name but text content, so only the image decoder can reject it.
        File.WriteAllText(text, "text")
        Using okno As Form1 = Otevři(Základ)
            ' Cesta psaná ručně ještě není soubor: bez hlášky, text zůstane.
            Assert.Null(Hláška(Sub() okno.TextBox4.Text = Složka & "neni-obr"))
            Assert.Equal(Složka & "neni-obr", okno.TextBox4.Text)
            Dim zpráva As String = Hláška(Sub() Pusť(okno.TextBox4, text))
            Assert.StartsWith("Vyskytla se chyba při otvírání obrázku", zpráva)
            ' A failed load is expected to clear the field and the preview and to reset the field
            ' to white, unlike the PaleGreen shown for a valid file.
            Assert.Equal("", okno.TextBox4.Text)
            Assert.Null(okno.PictureBox4.Image)
            Assert.Equal(Color.White, okno.TextBox4.BackColor)
        End Using
    End Sub
End Class
