''' <summary>
''' Klasse für Erweiterungen der Funtionalität.
''' </summary>
Public Module Extensions
    ''' <summary>
    ''' Gibt die korrigierte Länge des eigentlich anzuwendenden Settings zurück. Bei Special Account Handling 1
    ''' muss die Länge um 1 vermindert werden um herauszukommen.
    ''' </summary>
    ''' <returns>Old Impersonal Accounts Length corrected to special account handling value</returns>
    <Runtime.CompilerServices.Extension()> _
    Function OldImpersonalAccountsLengthCorrected(ByVal mandateSettingsRow As DataSession.tabMandateSettingsRow) As Integer
        Dim specialAccountHandlingLength As Integer = mandateSettingsRow.OldImpersonalAccountsLength
        ' Only SpecialAccountHandling 1 shortens the length: OldImpersonalAccountsLength 5 gives
        ' 4, other values return it unchanged. There is no lower bound, so 0 gives -1.
        If mandateSettingsRow.SpecialAccountHandling = SpecialAccountHandling.OpelCDK Then
            specialAccountHandlingLength -= 1
        End If
        Return specialAccountHandlingLength
    End Function

End Module
