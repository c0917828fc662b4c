''' <summary>
''' Dialog for inspecting the converter's data: one button opens the table viewer on the converter's
''' base DataSet, the other on the loaded session's DataSet, showing a message instead when no
''' session is loaded. Each viewer runs modally and is closed and disposed once it returns. The
''' converter comes from the constructor and serves both handlers.
''' </summary>
Public Class frmInternalFunctions
    Private _Converter As Converter = Nothing

    Friend Sub New(Converter As Converter)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TopLevel = True
        CenterToScreen()

        _Converter = Converter
    End Sub

    Private Sub ButtonShowBaseDataSet_Click(sender As Object, e As EventArgs) Handles ButtonShowBaseDataSet.Click
        Dim frmTables As frmInternalTables = New frmInternalTables(_Converter.DataSet)

        frmTables.ShowDialog()

        frmTables.Close()
        frmTables.Dispose()
    End Sub

    Private Sub ButtonShowSessionDataSet_Click(sender As Object, e As EventArgs) Handles ButtonShowSessionDataSet.Click
        If _Converter.Session Is Nothing Then
            MsgBox("Kein Mandant geladen. Session ist Nothing")
        Else
            Dim frmTables As frmInternalTables = New frmInternalTables(_Converter.Session.DataSet)

            frmTables.ShowDialog()

            frmTables.Close()
            frmTables.Dispose()
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
