' Spuštění položky a editor položek na TabPage2.
Public Class EditorTesty
    ''' <summary>
    ''' Base INI in which Global holds Celkem=7 and the item section fills slots 1 and 3, leaving
    ''' slot 2 free.
    ''' </summary>
    Const Sekce As String =
        "[Global]" & vbLf & "Celkem=7" & vbLf &
        "[JmenoPolžekSekce1]" & vbLf & "Položka1=Hra" & vbLf & "Položka3=Editor" & vbLf

    <Fact>
    Public Sub SpustitSpustíCílAZapočítáHo()
        Dim značka As String = Složka & "spusteno"
        Dim skript As String = Složka & "spust.sh"
        File.Delete(značka)
        ' The target is a shell script that creates the marker file, so the launch can be seen
        ' from outside. The marker is deleted first so an earlier run cannot pass the check.
        File.WriteAllText(skript, "#!/bin/sh" & vbLf & "touch '" & značka & "'" & vbLf)
        Process.Start("chmod", "+x " & skript).WaitForExit()
        Using okno As Form1 = Otevři(Sekce & "[Hra]" & vbLf & "Cil=" & skript & vbLf & "Sta=4" & vbLf)
            Klikni(okno.pbtn1)
            Klikni(okno.Button21)
            ' After the launch, Label3 is expected to show Sta plus one (4 to 5), and Celkem is
            ' expected to rise from 7 to 8.
            Assert.Equal("5", okno.Label3.Text)
            Assert.Equal(8, Ini.ReadInteger("Global", "Celkem", 0))
            ' The started process runs on its own, so the test polls every 100 ms for up to 10
            ' seconds instead of asserting at once.
            Dim konec As Date = Now.AddSeconds(10)
            Do Until File.Exists(značka) OrElse Now > konec
                Threading.Thread.Sleep(100)
            Loop
            Assert.True(File.Exists(značka))
        End Using
    End Sub

    <Fact>
    Public Sub SpustitBezZvolenéPoložkyOhlásíChybuANicNezapočítá()
        Using okno As Form1 = Otevři(Sekce)
            ' Clicking PictureBox3 with no item picked must report an error and leave Celkem at 7.
            Assert.StartsWith("Položku se nepodařilo spustit", Hláška(Sub() Klikni(okno.PictureBox3)))
            Assert.Equal("7", Ini.ReadString("Global", "Celkem", ""))
        End Using
    End Sub

    <Fact>
    Public Sub NováPoložkaSeUložíDoPrvníVolnéPoziceAUkážeSeNaTabPage1()
        Using okno As Form1 = Otevři(Sekce)
            okno.TabControl1.SelectedTab = okno.TabPage2
            Assert.Equal("", okno.TextBox2.Text)
            okno.TextBox2.Text = "Nová"
            okno.TextBox3.Text = "/bin/sh"
            Assert.Equal(Color.PaleGreen, okno.TextBox3.BackColor)
            Klikni(okno.Button1)
            ' This rename is written straight to the file after the save, so the checks below
            ' expect TabPage1 to reread the INI. The new item lands in slot 2, the first free one.
            Ini.WriteString("JmenoPolžekSekce1", "Položka1", "Hra 2")
            okno.TabControl1.SelectedTab = okno.TabPage1
            Assert.Equal("Nová", okno.pbtn2.Text)
            Assert.Equal("Hra 2", okno.pbtn1.Text)
            Assert.Equal("/bin/sh", Ini.ReadString("Nová", "Cil", ""))
        End Using
    End Sub

    <Fact>
    Public Sub UloženíExistujícíPoložkyZůstaneNaJejíPoziciAOdstraněníJiUvolní()
        Using okno As Form1 = Otevři(Sekce & "[Editor]" & vbLf & "Cil=/bin/true" & vbLf & "Pic=" & Složka & "noimg.jpg" & vbLf)
            Klikni(okno.pbtn3)
            okno.TabControl1.SelectedTab = okno.TabPage2
            Assert.Equal("Editor", okno.TextBox2.Text)
            Assert.Equal("/bin/true", okno.TextBox3.Text)
            Assert.Equal(Složka & "noimg.jpg", okno.TextBox4.Text)
            okno.TextBox3.Text = "/bin/sh"
            Klikni(okno.Button1)
            Assert.Equal("Editor", okno.pbtn3.Text)
            Assert.Equal("", okno.pbtn2.Text)
            Assert.Equal("/bin/sh", Ini.ReadString("Editor", "Cil", ""))
            ' Button2 is expected to disable slot 3 and leave its Položka3 key present but empty.
            ' The default of Nothing would show if the key were gone.
            Klikni(okno.Button2)
            Assert.False(okno.pbtn3.Enabled)
            Assert.Equal("", Ini.ReadString("JmenoPolžekSekce1", "Položka3", Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub PrázdnýNázevAPlnáSekceSeOhlásíANicSeNezapíše()
        Dim plná As String = "[JmenoPolžekSekce1]" & vbLf
        ' This loop fills all ten item slots, so an eleventh name has nowhere to go.
        For i As Integer = 1 To 10
            plná &= "Položka" & i & "=P" & i & vbLf
        Next
        Using okno As Form1 = Otevři(plná)
            Assert.Equal("Zadejte název položky.", Hláška(Sub() Klikni(okno.Button1)))
            okno.TextBox2.Text = "Jedenáctá"
            Assert.StartsWith("Sekce je plná", Hláška(Sub() Klikni(okno.Button1)))
            Assert.Null(Ini.ReadString("Jedenáctá", "Cil", Nothing))
        End Using
    End Sub
End Class
