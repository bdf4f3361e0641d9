' Form whose button opens the connections, builds the patch data set, and then closes, or shows
' the error and re-enables itself.
Imports Logic.NET.Shared
Imports LogicADONET
Public Class FrmExportReports
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Button1.Enabled = False
            OpenConnections()
            CreatePatchDataSet("")
            Me.Close()
        Catch ex As Exception
            DisplayError(ex)
            Button1.Enabled = True
        End Try

    End Sub
End Class
