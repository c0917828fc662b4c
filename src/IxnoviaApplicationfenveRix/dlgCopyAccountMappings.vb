''' <summary>
''' Offers the other mandates to copy the account mappings from; MandateID is the chosen one, or
''' -1 when none is chosen.
''' </summary>
Partial Friend Class dlgCopyAccountMappings

    Friend Sub New(LogicObject As AccountMappings)

        ' Der Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        Dim Mandates As DataView = LogicObject.Parent.Parent.MandateSelectionListView
        Mandates.RowFilter = "MandateID <> " & LogicObject.Parent.MandateID.ToString
        ComboBoxMandates.DataSource = Mandates
        ComboBoxMandates.DisplayMember = "Entry"
        ComboBoxMandates.ValueMember = "MandateID"
    End Sub

    Friend ReadOnly Property MandateID As Integer
        Get
            If ComboBoxMandates.SelectedValue Is Nothing Then Return -1
            Return CInt(ComboBoxMandates.SelectedValue)
        End Get
    End Property

End Class
