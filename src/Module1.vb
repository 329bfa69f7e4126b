''' <summary>
''' Emulates INI-file reading and writing on a plain text file, and holds the strings that the forms
''' and tests share. Both public functions call NajdiKlic, which rereads the whole file on every
''' call and reports where the section header and the key line sit. A read then returns the value,
''' or the default, cut to the buffer size. A write replaces the key line, inserts it just below its
''' section header, or appends a new section, and then rewrites the whole file.
''' </summary>
Module Module1

    ''' <summary>
    ''' Shared state passed between forms: frmLogin sets cususer, cuspass, StartingAddress2 and
    ''' Bada, frmEmail sets StartingAddress, and frmLogin2 shows textprologinform.
    ''' </summary>
    Public cususer, cuspass, textprologinform, Bad, Bada, StartingAddress, StartingAddress2 As String

    ' Čtení a zápis ek.ini, jak je programu dávala funkce kernel32 ve Windows
    Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim iSekce, iKlic As Integer
        Dim Radky = NajdiKlic(lpAppName, lpKeyName, lpFileName, iSekce, iKlic)

        lpReturnedString = lpDefault
        ' The value is everything after the first "=", trimmed, so "Id = 12345" yields "12345".
        If iKlic >= 0 Then lpReturnedString = Radky(iKlic).Substring(Radky(iKlic).IndexOf("=") + 1).Trim()
        ' Keeps nSize - 1 characters, leaving room for a terminating null: with nSize 4, "67890"
        ' becomes "678".
        If lpReturnedString.Length > nSize - 1 Then lpReturnedString = lpReturnedString.Substring(0, nSize - 1)
        ' The count also covers a returned default, so a missing key with default "chybí" gives 5.
        Return lpReturnedString.Length
    End Function

    Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim iSekce, iKlic As Integer
        Dim Radky = NajdiKlic(lpAppName, lpKeyName, lpFileName, iSekce, iKlic)
        Dim Radek As String = lpKeyName & "=" & lpString

        ' The whole line is replaced, so the key takes this call's spelling: writing "ID" over
        ' "Id" leaves "ID=67890".
        If iKlic >= 0 Then
            Radky(iKlic) = Radek
        ElseIf iSekce >= 0 Then
            ' Each new key goes directly under the header, so keys added later appear above
            ' earlier ones.
            Radky.Insert(iSekce + 1, Radek)
        Else
            ' With no matching section, a new one is appended at the end of the file.
            Radky.Add("[" & lpAppName & "]")
            Radky.Add(Radek)
        End If
        ' The whole file is rewritten, and every write reports 1.
        IO.File.WriteAllLines(lpFileName, Radky)
        Return 1
    End Function

    ' Vrátí řádky souboru a indexy řádku se sekcí a s klíčem (-1, když chybí)
    Private Function NajdiKlic(ByVal Sekce As String, ByVal Klic As String, ByVal Soubor As String, ByRef iSekce As Integer, ByRef iKlic As Integer) As List(Of String)
        Dim Radky As New List(Of String)
        Dim VSekci As Boolean = False

        ' A missing file acts as an empty one, so both indexes stay -1.
        If IO.File.Exists(Soubor) Then Radky.AddRange(IO.File.ReadAllLines(Soubor))
        iSekce = -1
        iKlic = -1
        For i As Integer = 0 To Radky.Count - 1
            Dim Radek As String = Radky(i).Trim()
            If Radek.StartsWith("[") Then
                ' Every header resets VSekci, so a later section with another name ends the key
                ' search; names are compared ignoring case, with brackets trimmed from both ends.
                VSekci = String.Equals(Radek.Trim("["c, "]"c), Sekce, StringComparison.OrdinalIgnoreCase)
                ' Only the first matching header is recorded, yet a repeated header turns the key
                ' search on again.
                If VSekci And iSekce < 0 Then iSekce = i
            ElseIf VSekci And iKlic < 0 And Radek.IndexOf("=") > 0 Then
                If String.Equals(Radek.Substring(0, Radek.IndexOf("=")).Trim(), Klic, StringComparison.OrdinalIgnoreCase) Then iKlic = i
            End If
        Next
        Return Radky
    End Function

End Module
