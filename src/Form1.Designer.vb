Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents sBtn1 As System.Windows.Forms.Button
    Friend WithEvents sBtn2 As System.Windows.Forms.Button
    Friend WithEvents sBtn3 As System.Windows.Forms.Button
    Friend WithEvents sBtn4 As System.Windows.Forms.Button
    Friend WithEvents sBtn5 As System.Windows.Forms.Button
    Friend WithEvents sBtn6 As System.Windows.Forms.Button
    Friend WithEvents sBtn7 As System.Windows.Forms.Button
    Friend WithEvents sBtn8 As System.Windows.Forms.Button
    Friend WithEvents sBtn9 As System.Windows.Forms.Button
    Friend WithEvents sBtn10 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents sBtn11 As System.Windows.Forms.Button
    Friend WithEvents sBtn12 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents pbtn10 As System.Windows.Forms.Button
    Friend WithEvents pbtn9 As System.Windows.Forms.Button
    Friend WithEvents pbtn8 As System.Windows.Forms.Button
    Friend WithEvents pbtn7 As System.Windows.Forms.Button
    Friend WithEvents pbtn6 As System.Windows.Forms.Button
    Friend WithEvents pbtn5 As System.Windows.Forms.Button
    Friend WithEvents pbtn4 As System.Windows.Forms.Button
    Friend WithEvents pbtn3 As System.Windows.Forms.Button
    Friend WithEvents pbtn2 As System.Windows.Forms.Button
    Friend WithEvents pbtn1 As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents panelpoložky As System.Windows.Forms.Panel
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    ' Vzorky barev cl1 až cl7 v pořadí ComboBox1.
    Private vzorky() As TextBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        sBtn1 = New Button : sBtn2 = New Button : sBtn3 = New Button : sBtn4 = New Button
        sBtn5 = New Button : sBtn6 = New Button : sBtn7 = New Button : sBtn8 = New Button
        sBtn9 = New Button : sBtn10 = New Button : sBtn11 = New Button : sBtn12 = New Button
        Panel1 = New Panel With {.Bounds = New Rectangle(5, 5, 90, 510)}
        Dim sekce() As Button = {sBtn1, sBtn2, sBtn3, sBtn4, sBtn5, sBtn6, sBtn7, sBtn8, sBtn9, sBtn10, sBtn11, sBtn12}
        For i As Integer = 0 To 11
            sekce(i).Bounds = New Rectangle(5, 3 + i * 42, 80, 40)
        Next
        Panel1.Controls.AddRange(sekce)

        pbtn1 = New Button : pbtn2 = New Button : pbtn3 = New Button : pbtn4 = New Button : pbtn5 = New Button
        pbtn6 = New Button : pbtn7 = New Button : pbtn8 = New Button : pbtn9 = New Button : pbtn10 = New Button
        panelpoložky = New Panel With {.Bounds = New Rectangle(5, 5, 160, 440)}
        Dim položky() As Button = {pbtn1, pbtn2, pbtn3, pbtn4, pbtn5, pbtn6, pbtn7, pbtn8, pbtn9, pbtn10}
        For i As Integer = 0 To 9
            položky(i).Bounds = New Rectangle(5, 5 + i * 43, 150, 40)
        Next
        panelpoložky.Controls.AddRange(položky)
        Label1 = New Label With {.Bounds = New Rectangle(175, 5, 460, 32), .Font = New Font(Font.FontFamily, 14, FontStyle.Bold)}
        Label2 = New Label With {.Bounds = New Rectangle(175, 42, 460, 20)}
        PictureBox2 = New PictureBox With {.Bounds = New Rectangle(175, 67, 200, 150), .SizeMode = PictureBoxSizeMode.Zoom}
        PictureBox3 = New PictureBox With {.Bounds = New Rectangle(390, 67, 48, 48), .SizeMode = PictureBoxSizeMode.Zoom, .Cursor = Cursors.Hand}
        PictureBox1 = New PictureBox With {.Bounds = New Rectangle(390, 125, 150, 30), .SizeMode = PictureBoxSizeMode.Zoom}
        Label3 = New Label With {.Bounds = New Rectangle(390, 160, 100, 20)}
        TextBox1 = New TextBox With {.Bounds = New Rectangle(175, 227, 460, 170), .Multiline = True, .ReadOnly = True}
        Button21 = New Button With {.Bounds = New Rectangle(175, 405, 120, 32), .Text = "Spustit"}
        TabPage1 = New TabPage("Položky")
        TabPage1.Controls.AddRange({panelpoložky, Label1, Label2, PictureBox2, PictureBox3, PictureBox1, Label3, TextBox1, Button21})

        Label4 = New Label With {.Bounds = New Rectangle(10, 15, 90, 20), .Text = "Název:"}
        Label5 = New Label With {.Bounds = New Rectangle(10, 45, 90, 20), .Text = "Cíl:"}
        Label6 = New Label With {.Bounds = New Rectangle(10, 75, 90, 20), .Text = "Obrázek:"}
        TextBox2 = New TextBox With {.Bounds = New Rectangle(105, 12, 500, 22)}
        TextBox3 = New TextBox With {.Bounds = New Rectangle(105, 42, 500, 22), .AllowDrop = True}
        TextBox4 = New TextBox With {.Bounds = New Rectangle(105, 72, 500, 22), .AllowDrop = True}
        Label7 = New Label With {.Bounds = New Rectangle(105, 100, 500, 20), .Text = "Cíl i obrázek sem můžete přetáhnout myší."}
        PictureBox4 = New PictureBox With {.Bounds = New Rectangle(105, 125, 200, 150), .SizeMode = PictureBoxSizeMode.Zoom, .BorderStyle = BorderStyle.FixedSingle}
        Button1 = New Button With {.Bounds = New Rectangle(105, 290, 110, 30), .Text = "Uložit"}
        Button2 = New Button With {.Bounds = New Rectangle(225, 290, 110, 30), .Text = "Odstranit"}
        Button3 = New Button With {.Bounds = New Rectangle(345, 290, 110, 30), .Text = "Nová"}
        TabPage2 = New TabPage("Úpravy")
        TabPage2.Controls.AddRange({Label4, Label5, Label6, TextBox2, TextBox3, TextBox4, Label7, PictureBox4, Button1, Button2, Button3})

        ComboBox1 = New ComboBox With {.Bounds = New Rectangle(10, 10, 200, 24), .DropDownStyle = ComboBoxStyle.DropDownList}
        Button11 = New Button With {.Bounds = New Rectangle(220, 8, 140, 28), .Text = "Změnit barvu…"}
        Button20 = New Button With {.Bounds = New Rectangle(370, 8, 140, 28), .Text = "Výchozí barvy"}
        TextBox9 = New TextBox : TextBox10 = New TextBox : TextBox11 = New TextBox : TextBox12 = New TextBox
        TextBox13 = New TextBox : TextBox14 = New TextBox : TextBox15 = New TextBox
        vzorky = {TextBox9, TextBox10, TextBox11, TextBox12, TextBox13, TextBox14, TextBox15}
        Dim názvyBarev() As String = {"Pozadí", "Panel sekcí", "Panel položek", "Počet spuštění", "Popis", "Pozadí nadpisu", "Text nadpisu"}
        For i As Integer = 0 To 6
            vzorky(i).Bounds = New Rectangle(10, 50 + i * 30, 200, 24)
            vzorky(i).ReadOnly = True
            vzorky(i).Text = názvyBarev(i)
        Next
        ComboBox1.Items.AddRange(názvyBarev)
        ComboBox1.SelectedIndex = 0
        TabPage3 = New TabPage("Barvy")
        TabPage3.Controls.AddRange({ComboBox1, Button11, Button20})
        TabPage3.Controls.AddRange(vzorky)

        NumericUpDown4 = New NumericUpDown With {.Bounds = New Rectangle(10, 10, 80, 24)}
        Button19 = New Button With {.Bounds = New Rectangle(100, 8, 110, 28), .Text = "Použít"}
        TabPage4 = New TabPage("Průhlednost")
        TabPage4.Controls.AddRange({NumericUpDown4, Button19})

        Button22 = New Button With {.Bounds = New Rectangle(10, 10, 140, 30), .Text = "Načíst znovu"}
        Button23 = New Button With {.Bounds = New Rectangle(10, 50, 140, 30), .Text = "Konec"}
        TabPage5 = New TabPage("Ostatní")
        TabPage5.Controls.AddRange({Button22, Button23})

        TabControl1 = New TabControl With {.Bounds = New Rectangle(100, 5, 655, 510)}
        TabControl1.TabPages.AddRange({TabPage1, TabPage2, TabPage3, TabPage4, TabPage5})
        ClientSize = New Size(760, 520)
        Text = "Gold! EasyStart 6"
        Controls.AddRange({Panel1, TabControl1})
    End Sub
End Class
