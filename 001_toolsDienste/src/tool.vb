Imports System.IO
Imports System.Text

Namespace Global.tools

    ''' <summary>
    ''' Allgemeine Hilfsfunktionen: INI-Dateien, Verzeichnisse, Zeitstrings, Aufruf von Webseiten
    ''' </summary>
    Public Module tool

        ''' <summary>
        ''' Schlüssel für Crypt und DeCrypt
        ''' </summary>
        Private Const CryptSchluessel As String = "tools.tool"

        Public Enum eZeit
            Datum
            Uhrzeit
            DatumUhrzeit
        End Enum

#Region "INI"

        ''' <summary>
        ''' Liest einen Wert; Sektion und Schlüssel ohne Beachtung der Groß-/Kleinschreibung. Fehlt der Schlüssel, wird Standard geliefert.
        ''' </summary>
        Public Function INI_Read(Sektion As String, Schluessel As String, Standard As String, Datei As String) As String
            Dim zeilen As List(Of String) = IniZeilen(Datei)
            Dim index As Integer = SchluesselZeile(zeilen, Sektion, Schluessel)
            If index < 0 Then Return Standard
            Dim zeile As String = zeilen(index)
            Return zeile.Substring(zeile.IndexOf("="c) + 1).Trim()
        End Function

        ''' <summary>
        ''' Schreibt einen Wert; fehlende Sektion, Schlüssel und Datei werden angelegt
        ''' </summary>
        Public Sub INI_Write(Sektion As String, Schluessel As String, Wert As String, Datei As String)
            Dim zeilen As List(Of String) = IniZeilen(Datei)
            Dim index As Integer = SchluesselZeile(zeilen, Sektion, Schluessel)
            If index >= 0 Then
                zeilen(index) = Schluessel & "=" & Wert
            Else
                Dim sektionIndex As Integer = SektionZeile(zeilen, Sektion)
                If sektionIndex < 0 Then
                    zeilen.Add("[" & Sektion & "]")
                    zeilen.Add(Schluessel & "=" & Wert)
                Else
                    Dim ende As Integer = SektionEnde(zeilen, sektionIndex)
                    ' Neue Schlüssel kommen hinter den letzten nicht leeren Eintrag der Sektion
                    While ende > sektionIndex + 1 AndAlso zeilen(ende - 1).Trim() = String.Empty
                        ende -= 1
                    End While
                    zeilen.Insert(ende, Schluessel & "=" & Wert)
                End If
            End If
            IniSchreiben(Datei, zeilen)
        End Sub

        ''' <summary>
        ''' Liefert die Namen aller Sektionen in der Reihenfolge der Datei
        ''' </summary>
        Public Function INI_CountSektions(Datei As String) As List(Of String)
            Return INI_CountSektionsByName(Datei, String.Empty)
        End Function

        ''' <summary>
        ''' Liefert die Namen aller Sektionen, die mit Name beginnen
        ''' </summary>
        Public Function INI_CountSektionsByName(Datei As String, Name As String) As List(Of String)
            Dim liste As New List(Of String)
            For Each zeile As String In IniZeilen(Datei)
                Dim sektion As String = SektionName(zeile)
                If sektion IsNot Nothing AndAlso sektion.StartsWith(Name, StringComparison.OrdinalIgnoreCase) Then liste.Add(sektion)
            Next
            Return liste
        End Function

        ''' <summary>
        ''' Zählt die Schlüssel einer Sektion, die mit Schluesselanfang beginnen
        ''' </summary>
        Public Function INI_CountSektionKeys(Datei As String, Sektion As String, Schluesselanfang As String) As Integer
            Return INI_GetSektionKeyList(Datei, Sektion, Schluesselanfang).Count
        End Function

        ''' <summary>
        ''' Liefert die Schlüssel einer Sektion, die mit Schluesselanfang beginnen
        ''' </summary>
        Public Function INI_GetSektionKeyList(Datei As String, Sektion As String, Schluesselanfang As String) As List(Of String)
            Dim liste As New List(Of String)
            Dim zeilen As List(Of String) = IniZeilen(Datei)
            Dim sektionIndex As Integer = SektionZeile(zeilen, Sektion)
            If sektionIndex < 0 Then Return liste
            For i As Integer = sektionIndex + 1 To SektionEnde(zeilen, sektionIndex) - 1
                Dim schluessel As String = SchluesselName(zeilen(i))
                If schluessel IsNot Nothing AndAlso schluessel.StartsWith(Schluesselanfang, StringComparison.OrdinalIgnoreCase) Then liste.Add(schluessel)
            Next
            Return liste
        End Function

        ''' <summary>
        ''' Löscht einen Schlüssel
        ''' </summary>
        Public Sub INI_DeleteKey(Sektion As String, Schluessel As String, Datei As String)
            Dim zeilen As List(Of String) = IniZeilen(Datei)
            Dim index As Integer = SchluesselZeile(zeilen, Sektion, Schluessel)
            If index < 0 Then Return
            zeilen.RemoveAt(index)
            IniSchreiben(Datei, zeilen)
        End Sub

        ''' <summary>
        ''' Löscht eine Sektion mit allen Schlüsseln
        ''' </summary>
        Public Sub INI_DeleteSection(Sektion As String, Datei As String)
            Dim zeilen As List(Of String) = IniZeilen(Datei)
            Dim sektionIndex As Integer = SektionZeile(zeilen, Sektion)
            If sektionIndex < 0 Then Return
            zeilen.RemoveRange(sektionIndex, SektionEnde(zeilen, sektionIndex) - sektionIndex)
            IniSchreiben(Datei, zeilen)
        End Sub

        Private Function IniZeilen(Datei As String) As List(Of String)
            If Not File.Exists(Datei) Then Return New List(Of String)
            Return New List(Of String)(File.ReadAllLines(Datei, Encoding.UTF8))
        End Function

        Private Sub IniSchreiben(Datei As String, zeilen As List(Of String))
            File.WriteAllLines(Datei, zeilen, New UTF8Encoding(False))
        End Sub

        ''' <summary>
        ''' Name der Sektion, wenn die Zeile eine Sektion beginnt, sonst Nothing
        ''' </summary>
        Private Function SektionName(zeile As String) As String
            Dim text As String = zeile.Trim()
            If text.StartsWith("[") AndAlso text.EndsWith("]") Then Return text.Substring(1, text.Length - 2).Trim()
            Return Nothing
        End Function

        ''' <summary>
        ''' Name des Schlüssels einer Zeile Schlüssel=Wert, sonst Nothing (auch für Kommentare)
        ''' </summary>
        Private Function SchluesselName(zeile As String) As String
            Dim text As String = zeile.Trim()
            If text.StartsWith(";") OrElse text.IndexOf("="c) < 1 Then Return Nothing
            Return text.Substring(0, text.IndexOf("="c)).Trim()
        End Function

        Private Function SektionZeile(zeilen As List(Of String), Sektion As String) As Integer
            For i As Integer = 0 To zeilen.Count - 1
                If String.Equals(SektionName(zeilen(i)), Sektion, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Index der ersten Zeile hinter der Sektion
        ''' </summary>
        Private Function SektionEnde(zeilen As List(Of String), sektionIndex As Integer) As Integer
            Dim i As Integer = sektionIndex + 1
            While i < zeilen.Count AndAlso SektionName(zeilen(i)) Is Nothing
                i += 1
            End While
            Return i
        End Function

        Private Function SchluesselZeile(zeilen As List(Of String), Sektion As String, Schluessel As String) As Integer
            Dim sektionIndex As Integer = SektionZeile(zeilen, Sektion)
            If sektionIndex < 0 Then Return -1
            For i As Integer = sektionIndex + 1 To SektionEnde(zeilen, sektionIndex) - 1
                If String.Equals(SchluesselName(zeilen(i)), Schluessel, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

#End Region

        ''' <summary>
        ''' Legt ein Verzeichnis an, wenn es fehlt
        ''' </summary>
        Public Sub VerzeichnisAnlegen(Pfad As String)
            If Not Directory.Exists(Pfad) Then Directory.CreateDirectory(Pfad)
        End Sub

        ''' <summary>
        ''' Liefert Datum, Uhrzeit oder beides als Text
        ''' </summary>
        Public Function Zeitstring(Art As eZeit) As String
            Select Case Art
                Case eZeit.Datum
                    Return Date.Now.ToString("yyyy-MM-dd")
                Case eZeit.Uhrzeit
                    Return Date.Now.ToString("HH:mm:ss")
                Case Else
                    Return Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
            End Select
        End Function

        ''' <summary>
        ''' Wartet die angegebenen Millisekunden
        ''' </summary>
        Public Sub wait(Millisekunden As Integer)
            System.Threading.Thread.Sleep(Millisekunden)
        End Sub

        ''' <summary>
        ''' Öffnet eine Adresse mit dem Standardprogramm
        ''' </summary>
        Public Sub CallUrl(Url As String)
            Try
                Process.Start(Url)
            Catch ex As Exception
                log.Logschreiben("CallUrl " & Url & ": " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Verschlüsselt einen Text (Kennwörter in der Benutzerdatei)
        ''' </summary>
        Public Function Crypt(Text As String) As String
            Return New Global.DrataNo.cryptAES.Aes256Base64Encrypter().Encrypt(Text, CryptSchluessel)
        End Function

        ''' <summary>
        ''' Entschlüsselt einen mit Crypt verschlüsselten Text
        ''' </summary>
        Public Function DeCrypt(Text As String) As String
            Return New Global.DrataNo.cryptAES.Aes256Base64Encrypter().Decrypt(Text, CryptSchluessel)
        End Function

    End Module

End Namespace
