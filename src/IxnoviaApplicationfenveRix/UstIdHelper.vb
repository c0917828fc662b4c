' Splits a VAT identification number into country code and remaining number, letting the external
' validator decide validity. When the raw input fails, the check is retried once on an uppercased
' copy stripped of everything but letters and digits, and a success there is reported as a
' warning.
Option Explicit On
Option Infer Off

Imports System.Text.RegularExpressions

Imports oblaDor.Validators

''' <summary>Zerlegung der UMDSt-Id-Nummer in Ländercode und Rest</summary>
Friend Class UstIdHelper

    Public Structure SplitUstIdResult
        ''' <summary>Ergebnis</summary>
        Public Result As ResultLevel
        ''' <summary>Länderkennung</summary>
        Public EUCountryCodeISO2 As String
        ''' <summary>UstId13-Nummer (ohne Länderkennung)</summary>
        Public UstIdnr13 As String
        ''' <summary>Aufgetretene Fehler, bei Result &lt;&gt; OK</summary>
        Public Messages As List(Of String)
    End Structure

    ''' <summary>Zerlegung der UStId-Nummer in Länderkennung und Nummer</summary>
    ''' <param name="ustId">UStId-Nummer, zu zerlegen</param>
    ''' <returns>Ergebnis der Zerlegung mit Länderkennung, Nummer und Meldungen</returns>
    Public Function SplitUstId(ustId As String) As SplitUstIdResult

        Dim result As SplitUstIdResult = New SplitUstIdResult()
        Dim ustIdValidator As oblaDor.Validators.UstIDValidator = New oblaDor.Validators.UstIDValidator(""
                ) With {.GeneralMessage = GeneralMessage.WITHOUT_ERRORTEXTS}

        With ustIdValidator
            ' On success the country code comes from the validator, while the number is just the
            ' input minus its first two characters; Messages stays Nothing, so callers must check
            ' Result first.
            If .Validate(ustId) Then
                result.Result = ResultLevel.OK
                result.EUCountryCodeISO2 = .EUCountryCodeISO2
                If ustId.Length >= 2 Then
                    result.UstIdnr13 = ustId.Substring(2)
                Else
                    result.UstIdnr13 = String.Empty
                End If
                result.Messages = Nothing
            Else
                result.Result = ResultLevel.Error
                result.Messages = New List(Of String) From {
                    .ErrorText & " (" & ustId & ")"
                }

                ' E.g. "de 123.456" becomes "DE123456". Recursion stops after one level, since a
                ' cleaned string equals its own cleaning.
                Dim cleanedUstId As String = Regex.Replace(ustId.ToUpper(), "[^A-Z0-9]", "")
                If ustId <> cleanedUstId Then
                    Dim cleanedResult As SplitUstIdResult = SplitUstId(cleanedUstId)
                    ' A cleaned success is downgraded to Warning, keeping the original error and
                    ' adding a message naming both forms; otherwise the inner errors are appended.
                    If cleanedResult.Result = ResultLevel.OK Then
                        result.Result = ResultLevel.Warning
                        result.EUCountryCodeISO2 = cleanedResult.EUCountryCodeISO2
                        result.UstIdnr13 = cleanedResult.UstIdnr13
                        result.Messages.Add(String.Format(My.Resources.warningUsedFormattedUstId, cleanedUstId, ustId))
                    Else
                        result.Messages.AddRange(cleanedResult.Messages)
                    End If
                End If
            End If
        End With

        Return result
    End Function

End Class
