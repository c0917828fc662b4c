''' <summary>
''' A small window showing one line of status text, e.g. while the licence is checked.
''' </summary>
Friend Class frmStatusInfo

    Friend Sub New(ByVal Info As String)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        LabelInfo.Text = Info
    End Sub

End Class
