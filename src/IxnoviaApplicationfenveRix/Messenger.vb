Partial Friend Class Converter

    ''' <summary>
    ''' The message catalogue. Message(n) gives message n; Text fills {0}, {1} ... with the given
    ''' values and drops placeholders left without one, Show puts the text in a MsgBox with the
    ''' message's buttons and the program's title.
    ''' </summary>
    Public Class Messenger

        ''' <summary>
        ''' Names for the licence messages in the catalogue below. Each value is used as a key of
        ''' _Messages, and Message throws a KeyNotFoundException for a number without an entry, so a
        ''' new name here needs a matching entry there.
        ''' </summary>
        Public Enum MessageIDs
            licPath = 53
            licInvalid = 54
            licFileDamaged = 55
            ''' <summary>
            ''' The values skip 56 to 58; those catalogue entries exist and are reached by number
            ''' only.
            ''' </summary>
            licWrongFile = 59
            licNoLicInfo = 60
            licUnknownError = 61
        End Enum

        ''' <summary>
        ''' The template as stored in the catalogue. Text never changes it, so one Messenger can be
        ''' filled again with other values.
        ''' </summary>
        Private ReadOnly _Text As String
        ''' <summary>
        ''' Buttons and icon in one value, taken from the style constants below; for Ask, Show
        ''' returns Yes or No, for the others OK.
        ''' </summary>
        Private ReadOnly _Style As MsgBoxStyle

        ''' <summary>
        ''' Private, so every instance comes from Message and holds the text and style of one
        ''' catalogue entry.
        ''' </summary>
        Private Sub New(Text As String, Style As MsgBoxStyle)
            _Text = Text
            _Style = Style
        End Sub

        ''' <summary>
        ''' Both parts are read from the same dictionary entry; an unknown ID throws before any
        ''' Messenger is created.
        ''' </summary>
        Public Shared Function Message(ID As Integer) As Messenger
            Return New Messenger(_Messages(ID).Text, _Messages(ID).Style)
        End Function

        ''' <summary>
        ''' Each {n} is replaced by Params(n), so the number is a position in the argument list, not
        ''' an order in the text: message 12 uses {1} before {0}. A placeholder without a value is
        ''' removed together with the one space before it. Params being Nothing, or having fewer
        ''' than n+1 values, both count as no value.
        ''' </summary>
        Public Function Text(ParamArray Params() As String) As String
            ' Group 1 captures an optional single space before the brace, and group 2 captures the
            ' digits. Example: message 31 with Text("1", "9") has no value for {2}, so " {2}" goes
            ' and the result is "Ungültiger BU-Schlüssel: zulässig sind Werte von 1 bis 9."
            Return System.Text.RegularExpressions.Regex.Replace(_Text, "( ?)\{(\d+)\}",
                Function(m) If(Params IsNot Nothing AndAlso CInt(m.Groups(2).Value) < Params.Length,
                               m.Groups(1).Value & Params(CInt(m.Groups(2).Value)), ""))
        End Function

        ''' <summary>
        ''' The caption is the assembly's title, so every message box of the program carries the
        ''' same title; the result tells Ask questions apart from plain notices.
        ''' </summary>
        Public Function Show(ParamArray Params() As String) As MsgBoxResult
            Return MsgBox(Text(Params), _Style, My.Application.Info.Title)
        End Function

        ''' <summary>
        ''' Info, Warn and Fail show only an OK button and differ only in their icon.
        ''' </summary>
        Private Const Info As MsgBoxStyle = MsgBoxStyle.Information
        Private Const Warn As MsgBoxStyle = MsgBoxStyle.Exclamation
        Private Const Fail As MsgBoxStyle = MsgBoxStyle.Critical
        ''' <summary>
        ''' MsgBoxStyle is a flag set, so Or joins the Yes/No buttons and the question icon in one
        ''' value.
        ''' </summary>
        Private Const Ask As MsgBoxStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Question
        ''' <summary>
        ''' vbNewLine is carriage return plus line feed. The failure texts put the detail value
        ''' after it, so it starts on its own line.
        ''' </summary>
        Private Const NL As String = vbNewLine

        ' Meldungstexte: Nummer -> (Text, Schaltflächen/Symbol)
        Private Shared ReadOnly _Messages As New Dictionary(Of Integer, (Text As String, Style As MsgBoxStyle)) From {
            {5, ("Der Mandant {0} ({1}) konnte nicht gesperrt werden.", Warn)},
            {6, ("Die Sperre des Mandanten {0} ({1}) konnte nicht aufgehoben werden.", Warn)},
            {7, ("Die Mandantendatenbank konnte nicht angelegt werden.", Warn)},
            {8, ("Der Mandant {0} ({1}) konnte nicht geöffnet werden:" & NL & "{2}", Fail)},
            {9, ("Die Datenbank wurde neu angelegt.", Info)},
            {10, ("Bitte wählen Sie einen Mandanten aus der Liste aus.", Warn)},
            {11, ("Es ist noch kein Mandant vorhanden. Es wird jetzt ein neuer Mandant angelegt.", Info)},
            {12, ("Der Mandant {1} (Nr. {0}) ist gesperrt, da er bereits von einem anderen Benutzer bearbeitet wird.", Warn)},
            {13, ("Der Mandant konnte nicht geladen werden:" & NL & "{0}", Warn)},
            {14, ("Beim Laden des Mandanten ist ein Fehler aufgetreten:" & NL & "{0}", Fail)},
            {15, ("Beim Anlegen des Mandanten ist ein Fehler aufgetreten:" & NL & "{0}", Fail)},
            {16, ("Das Programm konnte nicht gestartet werden:" & NL & "{0}", Fail)},
            {17, ("Der Programmstart wurde abgebrochen.", Info)},
            {18, ("Soll ein neuer Mandant angelegt werden?", Ask)},
            {19, ("Soll der Mandant {0} mit allen Einstellungen und Kontenüberleitungen gelöscht werden?", Ask)},
            {20, ("Der Bestätigungscode ist falsch. Bitte geben Sie {0} ein.", Warn)},
            {21, ("Der Mandant wurde gelöscht.", Info)},
            {24, ("Die Mandanteneinstellungen konnten nicht angezeigt werden:" & NL & "{0}", Fail)},
            {25, ("Bei der Prüfung der Mandanteneinstellungen ist ein Fehler aufgetreten:" & NL & "{0}", Fail)},
            {26, ("Beim Speichern und Beenden ist ein Fehler aufgetreten:" & NL & "{0}", Fail)},
            {27, ("Die Programminformationen konnten nicht angezeigt werden:" & NL & "{0}", Fail)},
            {28, ("Beim Löschen des Mandanten ist ein Fehler aufgetreten:" & NL & "{0}", Fail)},
            {29, ("Beim Wechsel des Mandanten ist ein Fehler aufgetreten:" & NL & "{0}", Fail)},
            {30, ("Die Ansicht konnte nicht geöffnet werden:" & NL & "{0}", Fail)},
            {31, ("Ungültiger {2} BU-Schlüssel: zulässig sind Werte von {0} bis {1}.", Warn)},
            {32, ("Das {2} Konto muss im Bereich von {0} bis {1} liegen.", Warn)},
            {33, ("Der {2} Additionswert muss im Bereich von {0} bis {1} liegen.", Warn)},
            {34, ("Die Kombination aus Konto und BU-Schlüssel ist mehrfach vorhanden.", Warn)},
            {35, ("Die Kontenüberleitung enthält fehlerhafte Angaben. Bitte korrigieren Sie die markierten Felder.", Warn)},
            {36, ("Bei der Bearbeitung der Kontenüberleitung ist ein Fehler aufgetreten:" & NL & "{0}", Fail)},
            {37, ("Beim Anlegen der Kontenüberleitung ist ein Fehler aufgetreten:" & NL & "{0}", Fail)},
            {38, ("Sollen die markierten Kontenüberleitungen gelöscht werden?", Ask)},
            {39, ("Die Daten wurden gespeichert.", Info)},
            {40, ("Beim Speichern ist ein Fehler aufgetreten:" & NL & "{0}", Fail)},
            {42, ("Bei der Umwandlung ist ein Fehler aufgetreten:" & NL & "{0}", Fail)},
            {43, ("Es wurden nicht alle Dateien umgewandelt. Bitte beachten Sie das Protokoll.", Warn)},
            {44, ("Die Umwandlung wurde erfolgreich abgeschlossen.", Info)},
            {45, ("Das Protokoll {0} konnte nicht erstellt oder geöffnet werden:" & NL & "{1}", Warn)},
            {46, ("Für die Personenkonten ist bei diesen Kontenlängen nur zulässig: {0}", Warn)},
            {48, ("Beim Kopieren der Kontenüberleitungen ist ein Fehler aufgetreten:" & NL & "{0}", Fail)},
            {51, ("Die Lizenzdatei wurde erfolgreich eingelesen.", Info)},
            {52, ("{0}" & NL & NL & "Soll die Lizenzdatei erneut eingelesen werden?", Ask)},
            {53, ("Im Programmverzeichnis ist keine Lizenzdatei vorhanden.", Warn)},
            {54, ("Die Lizenzdatei {0} ist ungültig.", Warn)},
            {55, ("Die Lizenzdatei ist beschädigt und kann nicht gelesen werden.", Warn)},
            {56, ("Die Lizenz konnte nicht geprüft werden:" & NL & "{0}", Warn)},
            {57, ("Der Proxy-Port muss eine ganze Zahl von {0} bis {1} sein.", Warn)},
            {58, ("Es ist keine Lizenzdatei vorhanden. Möchten Sie jetzt eine Lizenzdatei einlesen?", Ask)},
            {59, ("Die angegebene Lizenzdatei ist nicht vorhanden.", Warn)},
            {60, ("Für diese Lizenzdatei liegen beim ixnovia-Zentralrechner keine Lizenzinformationen vor.", Warn)},
            {61, ("Beim Einlesen der Lizenzdatei ist ein unbekannter Fehler aufgetreten:" & NL & "{0}", Warn)},
            {62, ("Die Lizenzprüfung ist überbrückt bis {0}", Info)},
            {63, ("Der Überbrückungscode ist ungültig.", Warn)},
            {64, ("Lizenziert für Kunde {0}, {1}.", Info)},
            {65, ("Die Kundennummer {0} ist beim ixnovia-Zentralrechner nicht bekannt.", Warn)},
            {66, ("Die Lizenz ist am {0} abgelaufen.", Warn)},
            {67, ("Die Anmeldung am ixnovia-Zentralrechner ist fehlgeschlagen:" & NL & "{0}", Warn)},
            {68, ("Bei der Lizenzprüfung ist ein unbekannter Fehler aufgetreten:" & NL & "{0}", Fail)},
            {69, ("Der Überbrückungscode ist abgelaufen.", Warn)},
            {70, ("Die Angaben sind fehlerhaft und werden nicht gespeichert. Bitte korrigieren Sie die markierten Felder.", Warn)},
            {71, ("Es ist ein Fehler aufgetreten:" & NL & "{0}", Fail)},
            {74, ("Die Adresse {0} konnte nicht geöffnet werden:" & NL & "{1}", Warn)},
            {75, ("Die Umwandlung wurde mit Warnungen abgeschlossen. Bitte beachten Sie das Protokoll.", Warn)},
            {101, ("Ungültige Eingabe: zulässig sind Werte von {0} bis {1}.", Warn)},
            {102, ("Diese Angabe ist erforderlich.", Warn)},
            {103, ("Die Berater-Nr. muss im Bereich von {0} bis {1} liegen.", Warn)},
            {104, ("Das Diktatkürzel darf höchstens {0} Zeichen lang sein.", Warn)},
            {105, ("Das Verzeichnis für den {0} ist nicht vorhanden.", Warn)},
            {106, ("Die Kontenlänge muss zwischen {0} und {1} Stellen liegen.", Warn)},
            {107, ("Das Datum ist ungültig.", Warn)}}

    End Class

End Class

''' <summary>
''' Message numbers of the account mapping checks, shown through Converter.Messenger.
''' </summary>
Friend Enum MessageID
    ''' <summary>
    ''' These numbers must match the catalogue keys 31 to 34 and 46. Session.Convert turns each
    ''' validation result into text through Message(n).Text with its values. Messages 31 to 33 read
    ''' {0} and {1} as the lower and upper bound and {2} as a word set before the noun.
    ''' </summary>
    BU_Key_Ungueltig = 31
    Konto_Ungueltig = 32
    Additionswert_Ungueltig = 33
    ''' <summary>
    ''' Message 34 has no placeholders, so any values passed with it are ignored.
    ''' </summary>
    Konto_BU_Kombination_mehrfach_vorhanden = 34
    ''' <summary>
    ''' Message 46 has a single {0}. With no value the text ends at the colon, because the space
    ''' before {0} is removed too.
    ''' </summary>
    Anzeige_GlobalText = 46
End Enum
