''' <summary>
''' Nastavení v souboru INI (UTF-8). Sekce a klíče se porovnávají bez ohledu na velikost písmen;
''' chybějící soubor, sekce nebo klíč vrací výchozí hodnotu.
''' </summary>
Public Class IniSoubor
    Private ReadOnly cesta As String

    Public Sub New(cesta As String)
        Me.cesta = cesta
    End Sub

    Public Function ReadString(sekce As String, klíč As String, výchozí As String) As String
        Dim řádky As List(Of String) = Načti()
        Dim konec As Integer
        Dim i As Integer = Najdi(řádky, sekce, klíč, konec)
        If i < 0 Then Return výchozí
        Return řádky(i).Substring(řádky(i).IndexOf("="c) + 1).Trim()
    End Function

    Public Function ReadInteger(sekce As String, klíč As String, výchozí As Integer) As Integer
        Return ReadString(sekce, klíč, výchozí)
    End Function

    ''' <summary>Přepíše hodnotu klíče, nebo klíč přidá na konec jeho sekce, nebo sekci na konec souboru.</summary>
    Public Sub WriteString(sekce As String, klíč As String, hodnota As String)
        Dim řádky As List(Of String) = Načti()
        Dim konec As Integer
        Dim i As Integer = Najdi(řádky, sekce, klíč, konec)
        If i >= 0 Then
            řádky(i) = řádky(i).Substring(0, řádky(i).IndexOf("="c) + 1) & hodnota
        ElseIf konec >= 0 Then
            řádky.Insert(konec, klíč & "=" & hodnota)
        Else
            řádky.Add("[" & sekce & "]")
            řádky.Add(klíč & "=" & hodnota)
        End If
        File.WriteAllLines(cesta, řádky, Encoding.UTF8)
    End Sub

    Private Function Načti() As List(Of String)
        If Not File.Exists(cesta) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(cesta, Encoding.UTF8))
    End Function

    ' Vrací index řádku klíče, nebo -1. Do konec dá index za posledním neprázdným řádkem sekce, bez sekce -1.
    Private Function Najdi(řádky As List(Of String), sekce As String, klíč As String, ByRef konec As Integer) As Integer
        Dim vSekci As Boolean = False
        konec = -1
        For i As Integer = 0 To řádky.Count - 1
            Dim t As String = řádky(i).Trim()
            If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                vSekci = String.Equals(t.Substring(1, t.Length - 2).Trim(), sekce, StringComparison.OrdinalIgnoreCase)
                If vSekci Then konec = i + 1
            ElseIf vSekci AndAlso t <> "" Then
                konec = i + 1
                If t.Contains("=") AndAlso String.Equals(t.Substring(0, t.IndexOf("="c)).Trim(), klíč, StringComparison.OrdinalIgnoreCase) Then Return i
            End If
        Next
        Return -1
    End Function
End Class
