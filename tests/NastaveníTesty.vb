Imports System.Reflection

' Barvy, průhlednost, načtení znovu a konec (TabPage3 až TabPage5).
Public Class NastaveníTesty
    Const Nastavení As String =
        "[Global]" & vbLf & "Opacity=100" & vbLf &
        "[Skin]" & vbLf & "cl1=-65536" & vbLf & "cl6=-65536" & vbLf &
        "[JmenoPolžekSekce1]" & vbLf & "Položka1=Hra" & vbLf

    <Fact>
    Public Sub BarvaZvolenáVDialoguSeZapíšeAPřebarvíVzorekIPanel()
        Using okno As Form1 = Otevři(Nastavení)
            ' Index 2 selects the cl3 colour slot, as the key asserted below shows.
            okno.ComboBox1.SelectedIndex = 2
            Odpověz(Sub() Klikni(okno.Button11),
                    Sub(dialog)
                        ' The visible dialog is a wrapper form whose private owner field holds the
                        ' ColorDialog. Its Color is set before OK is clicked, so the chosen value
                        ' reaches the program.
                        Dim barvy As ColorDialog = dialog.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog)
                        barvy.Color = Color.FromArgb(255, 10, 20, 30)
                        For Each prvek As Control In dialog.Controls
                            If prvek.Text = "OK" Then CType(prvek, Button).PerformClick()
                        Next
                    End Sub)
            ' Colours are compared as ARGB integers, the same form in which the Skin keys store
            ' them.
            Dim čekaná As Integer = Color.FromArgb(255, 10, 20, 30).ToArgb()
            Assert.Equal(čekaná, Ini.ReadInteger("Skin", "cl3", 0))
            Assert.Equal(čekaná, okno.TextBox11.BackColor.ToArgb())
            Assert.Equal(čekaná, okno.panelpoložky.BackColor.ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub VýchozíBarvyPřepíšíVšechnySedm()
        Using okno As Form1 = Otevři(Nastavení)
            Klikni(okno.Button20)
            For i As Integer = 1 To 7
                ' Button20 is expected to write one value to cl6 and another to the six other
                ' keys. The page and label checks confirm the result on screen.
                Assert.Equal(If(i = 6, -16777216, -1), Ini.ReadInteger("Skin", "cl" & i, 0))
            Next
            Assert.Equal(Color.White.ToArgb(), okno.TabPage3.BackColor.ToArgb())
            Assert.Equal(Color.Black.ToArgb(), okno.Label1.BackColor.ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub PrůhlednostSePoužijeAZapíše()
        Using okno As Form1 = Otevři(Nastavení)
            okno.NumericUpDown4.Value = 70
            Klikni(okno.Button19)
            ' The spinner holds a percentage, so 70 becomes Opacity 0.7.
            Assert.Equal(0.7, okno.Opacity, 2)
            Assert.Equal(70, Ini.ReadInteger("Global", "Opacity", 0))
        End Using
    End Sub

    <Fact>
    Public Sub NačístZnovuUkážeRučněUpravenéINI()
        Using okno As Form1 = Otevři(Nastavení)
            Ini.WriteString("JmenoPolžekSekce1", "Položka2", "Ručně")
            Ini.WriteString("Skin", "cl1", "-16777216")
            ' The INI is changed on disk behind the open window, and Button22 must reread it for
            ' both changes to appear.
            Klikni(okno.Button22)
            Assert.Equal("Ručně", okno.pbtn2.Text)
            Assert.Equal(Color.Black.ToArgb(), okno.TabPage1.BackColor.ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub KonecZavřeOkno()
        Dim okno As Form1 = Otevři(Nastavení)
        Klikni(okno.Button23)
        ' There is no Using block here, because Button23 is expected to dispose the form itself.
        Assert.True(okno.IsDisposed)
    End Sub
End Class
