' Runs a launcher window whose content and settings all live in GoldEasyStart.ini beside the
' program. Twelve section buttons each show up to ten item buttons, and picking an item shows its
' picture, icon, description and a star rating before it can be started. Each pick takes two
' steps: a Click handler records the section number or item name in a field, and the MouseClick
' handler, which WinForms raises after Click, rebuilds the view from that field. Each item's
' target, picture and launch counter sit in an INI section named after the item, while the
' per-section lists hold only names, so the editor tab, the launch button and the display all meet
' through NázevPoložky and zvolenásekce. Other tabs edit the colour scheme and opacity and write
' them straight back to the INI.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Paths are built by plain concatenation, as in apppath &amp; "noimg.jpg", so every file the
    ''' form loads is looked up next to the program.
    ''' </summary>
    Dim apppath As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' The single store for the whole form: section logos, item lists, item details, launch
    ''' counters, colours and opacity are all read from and written to this file.
    ''' </summary>
    Dim ini As New IniSoubor(apppath & "GoldEasyStart.ini")
    ''' <summary>
    ''' Current section, 1 to 12, set by the sBtn Click handlers; it picks the list section, e.g. 3
    ''' reads JmenoPolžekSekce3.
    ''' </summary>
    Dim zvolenásekce As Integer = 1
    ''' <summary>
    ''' Name of the selected item, which is also the INI section holding its Cil, Pic, Hod, tex and
    ''' Sta keys, so two lists that contain the same name share one set of details.
    ''' </summary>
    Dim NázevPoložky As String
    ''' <summary>
    ''' Target path that Button21 starts; Zobrazit refreshes it on every item pick.
    ''' </summary>
    Dim cil As String
    ''' <summary>
    ''' Prefix for the star pictures, set on load, e.g. apppath &amp; "pop/star"; Zobrazit appends
    ''' "0.jpg" through "5.jpg".
    ''' </summary>
    Dim popularita As String
    ''' <summary>
    ''' Last icon extracted by iconimage, or Nothing when extraction failed; Zobrazit shows it in
    ''' PictureBox3.
    ''' </summary>
    Dim ikona As Image
    Dim tick As Integer

    ''' <summary>
    ''' Each of the twelve section buttons gets its picture from LogoSekce/Sekce01–Sekce12, with
    ''' logosekce/def.png as the default. Each load has its own Try, so a missing or unreadable file
    ''' leaves only that button unchanged and the rest still load.
    ''' </summary>
    Private Sub ObrázkySekcí()
        Try
            sBtn1.Image = Image.FromFile(ini.ReadString("LogoSekce", "Sekce01", apppath & "logosekce/def.png"))
        Catch
        End Try
        Try
            sBtn2.Image = Image.FromFile(ini.ReadString("LogoSekce", "Sekce02", apppath & "logosekce/def.png"))
        Catch
        End Try
        Try
            sBtn3.Image = Image.FromFile(ini.ReadString("LogoSekce", "Sekce03", apppath & "logosekce/def.png"))
        Catch
        End Try
        Try
            sBtn4.Image = Image.FromFile(ini.ReadString("LogoSekce", "Sekce04", apppath & "logosekce/def.png"))
        Catch
        End Try
        Try
            sBtn5.Image = Image.FromFile(ini.ReadString("LogoSekce", "Sekce05", apppath & "logosekce/def.png"))
        Catch
        End Try
        Try
            sBtn6.Image = Image.FromFile(ini.ReadString("LogoSekce", "Sekce06", apppath & "logosekce/def.png"))
        Catch
        End Try
        Try
            sBtn7.Image = Image.FromFile(ini.ReadString("LogoSekce", "Sekce07", apppath & "logosekce/def.png"))
        Catch
        End Try
        Try
            sBtn8.Image = Image.FromFile(ini.ReadString("LogoSekce", "Sekce08", apppath & "logosekce/def.png"))
        Catch
        End Try
        Try
            sBtn9.Image = Image.FromFile(ini.ReadString("LogoSekce", "Sekce09", apppath & "logosekce/def.png"))
        Catch
        End Try
        Try
            sBtn10.Image = Image.FromFile(ini.ReadString("LogoSekce", "Sekce10", apppath & "logosekce/def.png"))
        Catch
        End Try
        Try
            sBtn11.Image = Image.FromFile(ini.ReadString("LogoSekce", "Sekce11", apppath & "logosekce/def.png"))
        Catch
        End Try
        Try
            sBtn12.Image = Image.FromFile(ini.ReadString("LogoSekce", "Sekce12", apppath & "logosekce/def.png"))
        Catch
        End Try
    End Sub
   
    ''' <summary>
    ''' Fills the ten item buttons from the list of the current section, e.g. with zvolenásekce = 4
    ''' it reads keys Položka1–Položka10 of JmenoPolžekSekce4. A slot with no name gets disabled, so
    ''' free slots cannot be picked, and the header labels return to the title text.
    ''' </summary>
    Private Sub NázvyPoložek()
        pbtn1.Text = ini.ReadString("JmenoPolžekSekce" & zvolenásekce, "Položka1", "")
        pbtn2.Text = ini.ReadString("JmenoPolžekSekce" & zvolenásekce, "Položka2", "")
        pbtn3.Text = ini.ReadString("JmenoPolžekSekce" & zvolenásekce, "Položka3", "")
        pbtn4.Text = ini.ReadString("JmenoPolžekSekce" & zvolenásekce, "Položka4", "")
        pbtn5.Text = ini.ReadString("JmenoPolžekSekce" & zvolenásekce, "Položka5", "")
        pbtn6.Text = ini.ReadString("JmenoPolžekSekce" & zvolenásekce, "Položka6", "")
        pbtn7.Text = ini.ReadString("JmenoPolžekSekce" & zvolenásekce, "Položka7", "")
        pbtn8.Text = ini.ReadString("JmenoPolžekSekce" & zvolenásekce, "Položka8", "")
        pbtn9.Text = ini.ReadString("JmenoPolžekSekce" & zvolenásekce, "Položka9", "")
        pbtn10.Text = ini.ReadString("JmenoPolžekSekce" & zvolenásekce, "Položka10", "")
        If pbtn1.Text = "" Then : pbtn1.Enabled = False : Else : pbtn1.Enabled = True : End If
        If pbtn2.Text = "" Then : pbtn2.Enabled = False : Else : pbtn2.Enabled = True : End If
        If pbtn3.Text = "" Then : pbtn3.Enabled = False : Else : pbtn3.Enabled = True : End If
        If pbtn4.Text = "" Then : pbtn4.Enabled = False : Else : pbtn4.Enabled = True : End If
        If pbtn5.Text = "" Then : pbtn5.Enabled = False : Else : pbtn5.Enabled = True : End If
        If pbtn6.Text = "" Then : pbtn6.Enabled = False : Else : pbtn6.Enabled = True : End If
        If pbtn7.Text = "" Then : pbtn7.Enabled = False : Else : pbtn7.Enabled = True : End If
        If pbtn8.Text = "" Then : pbtn8.Enabled = False : Else : pbtn8.Enabled = True : End If
        If pbtn9.Text = "" Then : pbtn9.Enabled = False : Else : pbtn9.Enabled = True : End If
        If pbtn10.Text = "" Then : pbtn10.Enabled = False : Else : pbtn10.Enabled = True : End If
        Label1.Text = "Gold! EasyStart 6"
        Label2.Text = "Spouštějte jednoduše..."
    End Sub
    ''' <summary>
    ''' Shows the item named by NázevPoložky, so that name must be set first; the pbtn Click
    ''' handlers do this before MouseClick calls in here, and Button21 calls it again after a launch
    ''' to redraw the new count.
    ''' </summary>
    Private Sub Zobrazit()
        'Načtení informací o položce
        Label1.Text = NázevPoložky
        Label2.Text = ini.ReadString(NázevPoložky, "Hod", "")
        ' The existence check uses an empty default, so a missing Pic key falls through to
        ' noimg.jpg. Image.FromFile keeps the file open for as long as the image lives, so the
        ' picture shown before is disposed once the new one has replaced it.
        Dim předchozí As Image = PictureBox2.Image
        If My.Computer.FileSystem.FileExists(ini.ReadString(NázevPoložky, "Pic", "")) Then
            PictureBox2.Image = Image.FromFile(ini.ReadString(NázevPoložky, "Pic", apppath & "noimg.jpg"))
        Else
            PictureBox2.Image = Image.FromFile(apppath & "noimg.jpg")
        End If
        If předchozí IsNot Nothing Then předchozí.Dispose()
        ' If the icon cannot be extracted, e.g. for a missing target file, ikona becomes Nothing,
        ' so no icon from an earlier item stays on screen.
        Try
            iconimage(ini.ReadString(NázevPoložky, "Cil", Nothing))
        Catch
            ikona = Nothing
        End Try

        ' Stored for Button21 and PictureBox3, which start this path.
        cil = ini.ReadString(NázevPoložky, "Cil", "")
        PictureBox3.Image = ikona
        TextBox1.Text = ini.ReadString(NázevPoložky, "tex", "")

        'Výpočet popularitu
        Label3.Text = ini.ReadString(NázevPoložky, "Sta", 0)

        'pouzití založená na hvězdičky
        Label2.Text = ini.ReadString(NázevPoložky, "Hod", "")
        ' Label3.Text is compared as a number, so Sta must be numeric. Bands: 0–4 gives 0.jpg, 5–9
        ' gives 1, 10–24 gives 2, 25–49 gives 3, 50–99 gives 4, and 100 or more gives 5. For
        ' example, Sta=30 with the default prefix loads pop/star3.jpg.
        Dim hvězdy As Image = PictureBox1.Image
        If Label3.Text < 5 Then
            PictureBox1.Image = Image.FromFile(popularita & "0.jpg")
        ElseIf Label3.Text < 10 Then
            PictureBox1.Image = Image.FromFile(popularita & "1.jpg")
        ElseIf Label3.Text < 25 Then
            PictureBox1.Image = Image.FromFile(popularita & "2.jpg")
        ElseIf Label3.Text < 50 Then
            PictureBox1.Image = Image.FromFile(popularita & "3.jpg")
        ElseIf Label3.Text < 100 Then
            PictureBox1.Image = Image.FromFile(popularita & "4.jpg")
        ElseIf Label3.Text >= 100 Then
            PictureBox1.Image = Image.FromFile(popularita & "5.jpg")
        End If
        If hvězdy IsNot Nothing Then hvězdy.Dispose()
    End Sub
    ''' <summary>
    ''' Order matters: the buttons and names load first, popularita must be set before any item can
    ''' be shown, and the colours are applied before opacity is read.
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ObrázkySekcí()
        NázvyPoložek()
        popularita = apppath & "pop/" & ini.ReadString("Global", "Popularity", "star")
        SkinIcolor()

        ' Label3 shows the overall launch total until an item is picked, when Zobrazit replaces it
        ' with the item's own count.
        Label3.Text = ini.ReadString("Global", "Celkem", 0)
        TabPage2.BackColor = TabPage1.BackColor
        ' Opacity is kept as a percentage, so 80 gives Me.Opacity 0.8; the default is fully
        ' opaque.
        NumericUpDown4.Value = ini.ReadInteger("Global", "Opacity", "100")
        Me.Opacity = NumericUpDown4.Value / 100

        ' Any failure of these registry writes, such as lacking write access to
        ' HKEY_LOCAL_MACHINE, is ignored and loading goes on.
        Try
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\GOLD\Center", "ges", My.Application.Info.DirectoryPath)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\GOLD\Center", "gesV", "6.0")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the seven colours cl1–cl7 as ARGB integers in text form, so each key must parse with
    ''' CInt. TextBox9–TextBox15 each take one of them in order, cl1 also tints every tab page
    ''' through TabPage1, and cl6 has its own default. Button11 and Button20 write these keys and
    ''' then call this again.
    ''' </summary>
    Private Sub SkinIcolor()
        Dim barva As Color = Color.FromArgb(CInt(ini.ReadString("Skin", "cl1", "-1")))
        TabPage1.BackColor = barva
        TextBox9.BackColor = barva
        barva = Color.FromArgb(CInt(ini.ReadString("Skin", "cl2", "-1")))
        Panel1.BackColor = barva
        TextBox10.BackColor = barva
        barva = Color.FromArgb(CInt(ini.ReadString("Skin", "cl3", "-1")))
        panelpoložky.BackColor = barva
        TextBox11.BackColor = barva
        barva = Color.FromArgb(CInt(ini.ReadString("Skin", "cl4", "-1")))
        Label3.BackColor = barva
        TextBox12.BackColor = barva
        barva = Color.FromArgb(CInt(ini.ReadString("Skin", "cl5", "-1")))
        TextBox13.BackColor = barva
        TextBox1.BackColor = barva
        barva = Color.FromArgb(CInt(ini.ReadString("Skin", "cl7", "-1")))
        TextBox15.BackColor = barva
        Label1.ForeColor = barva
        barva = Color.FromArgb(CInt(ini.ReadString("Skin", "cl6", "-16777216")))
        Label1.BackColor = barva
        TextBox14.BackColor = barva
        PictureBox3.BackColor = barva
        TabPage2.BackColor = TabPage1.BackColor
        TabPage3.BackColor = TabPage1.BackColor
        TabPage4.BackColor = TabPage1.BackColor
        TabPage5.BackColor = TabPage1.BackColor
    End Sub

    ''' <summary>
    ''' Takes the shell icon that belongs to the file at path and turns it into a bitmap, so the
    ''' icon handle can be released at once. The result is both returned and stored in ikona, which
    ''' Zobrazit reads after the call.
    ''' </summary>
    Public Function iconimage(path As String) As Image
        Dim ikonaSouboru As System.Drawing.Icon = System.Drawing.Icon.ExtractAssociatedIcon(path)
        Dim obr As Image = ikonaSouboru.ToBitmap()
        ikonaSouboru.Dispose()
        ikona = obr
        Return obr
    End Function

    ''' <summary>
    ''' Only tick values 3 and 1 do anything: 3 shows both pictures and moves to 4, 1 hides the item
    ''' picture and moves to 0, and any other value leaves everything as it is.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs)
        If tick = 3 Then
            PictureBox2.Visible = True
            PictureBox3.Visible = True
            tick = 4
        ElseIf tick = 1 Then
            PictureBox2.Visible = False
            PictureBox3.Visible = True
            tick = 0
        End If
    End Sub

    ''' <summary>
    ''' Shared by all ten item buttons; the matching Click handler has already put the button's text
    ''' into NázevPoložky.
    ''' </summary>
    Private Sub pbtn1_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles pbtn10.MouseClick, pbtn9.MouseClick, pbtn8.MouseClick, pbtn7.MouseClick, pbtn6.MouseClick, pbtn5.MouseClick, pbtn4.MouseClick, pbtn3.MouseClick, pbtn2.MouseClick, pbtn1.MouseClick
        Zobrazit()
        My.Computer.Audio.Play(apppath & "\sound\ps.wav")
    End Sub

    Private Sub pbtn1_Click(sender As System.Object, e As System.EventArgs) Handles pbtn1.Click
        NázevPoložky = pbtn1.Text
    End Sub
    Private Sub pbtn2_Click(sender As System.Object, e As System.EventArgs) Handles pbtn2.Click
        NázevPoložky = pbtn2.Text
    End Sub
    Private Sub pbtn3_Click(sender As System.Object, e As System.EventArgs) Handles pbtn3.Click
        NázevPoložky = pbtn3.Text
    End Sub
    Private Sub pbtn4_Click(sender As System.Object, e As System.EventArgs) Handles pbtn4.Click
        NázevPoložky = pbtn4.Text
    End Sub
    Private Sub pbtn5_Click(sender As System.Object, e As System.EventArgs) Handles pbtn5.Click
        NázevPoložky = pbtn5.Text
    End Sub
    Private Sub pbtn6_Click(sender As System.Object, e As System.EventArgs) Handles pbtn6.Click
        NázevPoložky = pbtn6.Text
    End Sub
    Private Sub pbtn7_Click(sender As System.Object, e As System.EventArgs) Handles pbtn7.Click
        NázevPoložky = pbtn7.Text
    End Sub
    Private Sub pbtn8_Click(sender As System.Object, e As System.EventArgs) Handles pbtn8.Click
        NázevPoložky = pbtn8.Text
    End Sub
    Private Sub pbtn9_Click(sender As System.Object, e As System.EventArgs) Handles pbtn9.Click
        NázevPoložky = pbtn9.Text
    End Sub
    Private Sub pbtn10_Click(sender As System.Object, e As System.EventArgs) Handles pbtn10.Click
        NázevPoložky = pbtn10.Text
    End Sub

    Private Sub sBtn1_Click(sender As System.Object, e As System.EventArgs) Handles sBtn1.Click
        zvolenásekce = 1
    End Sub
    Private Sub sBtn2_Click(sender As System.Object, e As System.EventArgs) Handles sBtn2.Click
        zvolenásekce = 2
    End Sub
    Private Sub sBtn3_Click(sender As System.Object, e As System.EventArgs) Handles sBtn3.Click
        zvolenásekce = 3
    End Sub
    Private Sub sBtn4_Click(sender As System.Object, e As System.EventArgs) Handles sBtn4.Click
        zvolenásekce = 4
    End Sub
    Private Sub sBtn5_Click(sender As System.Object, e As System.EventArgs) Handles sBtn5.Click
        zvolenásekce = 5
    End Sub
    Private Sub sBtn6_Click(sender As System.Object, e As System.EventArgs) Handles sBtn6.Click
        zvolenásekce = 6
    End Sub
    Private Sub sBtn7_Click(sender As System.Object, e As System.EventArgs) Handles sBtn7.Click
        zvolenásekce = 7
    End Sub
    Private Sub sBtn8_Click(sender As System.Object, e As System.EventArgs) Handles sBtn8.Click
        zvolenásekce = 8
    End Sub
    Private Sub sBtn9_Click(sender As System.Object, e As System.EventArgs) Handles sBtn9.Click
        zvolenásekce = 9
    End Sub
    Private Sub sBtn10_Click(sender As System.Object, e As System.EventArgs) Handles sBtn10.Click
        zvolenásekce = 10
    End Sub
    Private Sub sBtn11_Click(sender As System.Object, e As System.EventArgs) Handles sBtn11.Click
        zvolenásekce = 11
    End Sub
    Private Sub sBtn12_Click(sender As System.Object, e As System.EventArgs) Handles sBtn12.Click
        zvolenásekce = 12
    End Sub

    ''' <summary>
    ''' Shared by all twelve section buttons; Click has already set zvolenásekce, so the names
    ''' reload for the new section and the display returns to the overall total with no item shown.
    ''' NázevPoložky and cil are not cleared here.
    ''' </summary>
    Private Sub sBtn1_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles sBtn1.MouseClick, sBtn2.MouseClick, sBtn3.MouseClick, sBtn4.MouseClick, sBtn5.MouseClick, sBtn6.MouseClick, sBtn7.MouseClick, sBtn8.MouseClick, sBtn9.MouseClick, sBtn10.MouseClick, sBtn11.MouseClick, sBtn12.MouseClick
        NázvyPoložek()
        PictureBox2.Visible = True
        PictureBox3.Visible = True
        My.Computer.Audio.Play(apppath & "\sound\sp.wav")
        Label1.Text = "Gold! EasyStart 6"
        Label3.Text = ini.ReadString("Global", "Celkem", 0)
        TextBox1.Text = ""
        ' The star picture is disposed before it is cleared, which releases the file
        ' Image.FromFile opened.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = Nothing
        PictureBox3.Image = Nothing
        Dim předchozí As Image = PictureBox2.Image
        PictureBox2.Image = Image.FromFile(apppath & "noimg.jpg")
        If předchozí IsNot Nothing Then předchozí.Dispose()
    End Sub

    Private Sub TextBox3_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles TextBox3.DragDrop
        ' "FileNameW" is the Unicode file-drop format and yields an array of paths. Only the first
        ' dropped path is used. Dropped text carries no paths and leaves the box as it is.
        Dim soubory As Array = CType(e.Data.GetData("FileNameW", False), Array)
        If soubory IsNot Nothing Then TextBox3.Text = CStr(soubory.GetValue(0))
    End Sub

    ''' <summary>
    ''' Every drag is offered as a copy, so the drop event always fires and the drop handler decides
    ''' whether there is a path to use.
    ''' </summary>
    Private Sub TextBox3_DragOver(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles TextBox3.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub TextBox4_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles TextBox4.DragDrop
        ' Same handling as TextBox3: the first dropped path becomes the text, and TextChanged then
        ' loads the preview.
        Dim soubory As Array = CType(e.Data.GetData("FileNameW", False), Array)
        If soubory IsNot Nothing Then TextBox4.Text = CStr(soubory.GetValue(0))
    End Sub

    Private Sub TextBox4_DragOver(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles TextBox4.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub TextBox4_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox4.TextChanged
        ' Only an existing file is loaded, so a path can be typed; until it names a file, the
        ' preview stays empty. On a failed load, the text is cleared. That raises TextChanged again
        ' with an empty value, which skips loading and leaves the box white. The picture shown
        ' before is disposed once it has been replaced.
        Dim předchozí As Image = PictureBox4.Image
        If My.Computer.FileSystem.FileExists(TextBox4.Text) Then
            Try
                PictureBox4.Image = Image.FromFile(TextBox4.Text)
            Catch ex As Exception
                MsgBox("Vyskytla se chyba při otvírání obrázku: " & ex.Message)
                TextBox4.Text = ""
                PictureBox4.Image = Nothing
            End Try
        Else
            PictureBox4.Image = Nothing
        End If
        If předchozí IsNot Nothing Then předchozí.Dispose()
        If My.Computer.FileSystem.FileExists(TextBox4.Text) Then
            TextBox4.BackColor = Color.PaleGreen
        Else
            TextBox4.BackColor = Color.White
        End If
    End Sub
   
    ''' <summary>
    ''' The counters change only after the start succeeds, because a failure exits first. For
    ''' example Sta 24 becomes 25, and the Zobrazit call moves the rating from star2 to star3.
    ''' </summary>
    Private Sub Button21_Click(sender As System.Object, e As System.EventArgs) Handles Button21.Click, PictureBox3.Click
        Try
            Process.Start(cil)
        Catch ex As Exception
            MsgBox("Položku se nepodařilo spustit: " & ex.Message)
            Exit Sub
        End Try
        ini.WriteString(NázevPoložky, "Sta", ini.ReadInteger(NázevPoložky, "Sta", 0) + 1)
        ' Global/Celkem is the overall total that the form shows on load and whenever a section is
        ' picked.
        ini.WriteString("Global", "Celkem", ini.ReadInteger("Global", "Celkem", 0) + 1)
        Zobrazit()
    End Sub

    ''' <summary>
    ''' Mono raises TabPage.Enter again at every focus change inside the page, which would refill the
    ''' editor while the user types, so the pages are refreshed when the selected tab changes.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab Is TabPage1 Then
            NázvyPoložek()
        ElseIf TabControl1.SelectedTab Is TabPage2 Then
            ' Setting TextBox4 raises its TextChanged handler, which loads the picture preview and
            ' colours the box.
            TextBox2.Text = NázevPoložky
            TextBox3.Text = ini.ReadString(NázevPoložky, "Cil", "")
            TextBox4.Text = ini.ReadString(NázevPoložky, "Pic", "")
        End If
    End Sub

    Private Sub TextBox2_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox2.TextChanged
        If TextBox2.Text <> "" Then TextBox2.BackColor = Color.PaleGreen Else TextBox2.BackColor = Color.White
    End Sub

    Private Sub TextBox3_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox3.TextChanged
        If My.Computer.FileSystem.FileExists(TextBox3.Text) Then TextBox3.BackColor = Color.PaleGreen Else TextBox3.BackColor = Color.White
    End Sub

    ''' <summary>Pozice (1 až 10) v aktuální sekci, která drží dané jméno; "" najde první volnou, 0 znamená žádnou.</summary>
    Private Function PoziceVSekci(jméno As String) As Integer
        ' Slots are checked from 1 upward, so the lowest match wins. For example, with Položka1
        ' empty and Položka3 = "Notepad", searching "" gives 1 and searching "Notepad" gives 3.
        For i As Integer = 1 To 10
            If ini.ReadString("JmenoPolžekSekce" & zvolenásekce, "Položka" & i, "") = jméno Then Return i
        Next
        Return 0
    End Function

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If TextBox2.Text = "" Then
            MsgBox("Zadejte název položky.")
            Exit Sub
        End If
        ' An item already in this section keeps its slot and only has its details rewritten; a new
        ' name takes the first free slot.
        Dim pozice As Integer = PoziceVSekci(TextBox2.Text)
        If pozice = 0 Then pozice = PoziceVSekci("")
        If pozice = 0 Then
            MsgBox("Sekce je plná, nejdřív některou položku odstraňte.")
            Exit Sub
        End If
        ' Details go into the section named after the item, so any other list that holds the same
        ' name sees the new target and picture. Hod, tex and Sta are left as they are.
        ini.WriteString(TextBox2.Text, "Cil", TextBox3.Text)
        ini.WriteString(TextBox2.Text, "Pic", TextBox4.Text)
        ini.WriteString("JmenoPolžekSekce" & zvolenásekce, "Položka" & pozice, TextBox2.Text)
        NázvyPoložek()
    End Sub

    ''' <summary>
    ''' Only clears the name from its slot in the current section; the item's own INI section, with
    ''' its target, picture and counter, stays. If the name is not in the list, nothing is written
    ''' and the list is still reloaded.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim pozice As Integer = PoziceVSekci(TextBox2.Text)
        If pozice > 0 Then ini.WriteString("JmenoPolžekSekce" & zvolenásekce, "Položka" & pozice, "")
        NázvyPoložek()
    End Sub

    ''' <summary>
    ''' Clearing TextBox3 and TextBox4 raises their TextChanged handlers, which turn the boxes white
    ''' and empty the preview.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
    End Sub

    ''' <summary>
    ''' ComboBox1's index maps to the key number plus one, so index 0 edits cl1 and index 5 edits
    ''' cl6. The dialog starts from the current swatch colour, and the ARGB integer it writes is
    ''' what SkinIcolor parses back with CInt.
    ''' </summary>
    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        Dim dialog As New ColorDialog With {.Color = vzorky(ComboBox1.SelectedIndex).BackColor}
        If dialog.ShowDialog() = DialogResult.OK Then
            ini.WriteString("Skin", "cl" & (ComboBox1.SelectedIndex + 1), dialog.Color.ToArgb())
            SkinIcolor()
        End If
    End Sub

    ''' <summary>
    ''' Writes back the same defaults SkinIcolor falls back to for missing keys: cl6 gets its own
    ''' value and the other six share one.
    ''' </summary>
    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        For i As Integer = 1 To 7
            ini.WriteString("Skin", "cl" & i, If(i = 6, "-16777216", "-1"))
        Next
        SkinIcolor()
    End Sub

    ''' <summary>
    ''' The form takes the percentage at once as a 0–1 fraction, and the stored percentage is read
    ''' again on the next load.
    ''' </summary>
    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles Button19.Click
        Me.Opacity = NumericUpDown4.Value / 100
        ini.WriteString("Global", "Opacity", NumericUpDown4.Value)
    End Sub

    ''' <summary>
    ''' Reloads section pictures, item names and colours from the INI without a restart; popularita
    ''' and opacity stay as loaded.
    ''' </summary>
    Private Sub Button22_Click(sender As System.Object, e As System.EventArgs) Handles Button22.Click
        ObrázkySekcí()
        NázvyPoložek()
        SkinIcolor()
    End Sub

    Private Sub Button23_Click(sender As System.Object, e As System.EventArgs) Handles Button23.Click
        Me.Close()
    End Sub
End Class
