Imports System.Reflection

Module Pomoc
    Public ReadOnly Složka As String = SložkaSOddělovačem()

    ' Doména, kterou xunit pod Mono zakládá, má BaseDirectory bez koncového oddělovače; program
    ' (apppath) ho tam čeká, jako když běží sám.
    Private Function SložkaSOddělovačem() As String
        Dim nastavení As AppDomainSetup = GetType(AppDomain).GetProperty("SetupInformationNoCopy",
            BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(AppDomain.CurrentDomain)
        nastavení.ApplicationBase = nastavení.ApplicationBase.TrimEnd("/"c) & "/"
        Return AppDomain.CurrentDomain.BaseDirectory
    End Function

    Public ReadOnly Ini As New IniSoubor(Složka & "GoldEasyStart.ini")

    ''' <summary>Zapíše INI testu vedle sestavení a otevře Form1 tak, jak ho otevírá program.</summary>
    Public Function Otevři(obsah As String) As Form1
        File.WriteAllText(Složka & "GoldEasyStart.ini", obsah, Text.Encoding.UTF8)
        Dim okno As New Form1
        okno.Show()
        Application.DoEvents()
        Return okno
    End Function

    ''' <summary>Klik myší: Click i MouseClick, jako u skutečného kliknutí (PerformClick vyvolá jen Click).</summary>
    Public Sub Klikni(prvek As Control)
        Vyvolej(prvek, "OnClick", EventArgs.Empty)
        Vyvolej(prvek, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
    End Sub

    Public Sub Vyvolej(prvek As Control, metoda As String, e As EventArgs)
        GetType(Control).GetMethod(metoda, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(prvek, {e})
    End Sub

    ''' <summary>Pustí soubor na pole, jak to dělá Průzkumník (formát "FileNameW").</summary>
    Public Sub Pusť(pole As Control, soubor As String)
        Dim data As New DataObject("FileNameW", New String() {soubor})
        Vyvolej(pole, "OnDragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>Provede akci, která otevře modální okno, a odpoví na ně; vrací to okno.</summary>
    Public Function Odpověz(akce As Action, odpověď As Action(Of Form)) As Form
        Dim dialog As Form = Nothing
        Dim časovač As New Timer With {.Interval = 100}
        AddHandler časovač.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If Not TypeOf f Is Form1 AndAlso f.Visible Then
                        časovač.Stop()
                        dialog = f
                        odpověď(f)
                        Exit For
                    End If
                Next
            End Sub
        časovač.Start()
        akce()
        časovač.Dispose()
        Return dialog
    End Function

    ''' <summary>Provede akci, zavře hlášku MsgBox, kterou otevře, a vrátí její text (Nothing bez hlášky).</summary>
    Public Function Hláška(akce As Action) As String
        Dim okno As Form = Odpověz(akce, Sub(f) f.Close())
        If okno Is Nothing Then Return Nothing
        Return okno.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(okno)
    End Function
End Module
