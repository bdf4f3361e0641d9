''' <summary>
''' Checks that the export writes GST_Report_Patch.xml holding only report 323 and its required
''' column, not report 400, and with a schema, so that Rpt_Code reads back as a Long. Any old file
''' is deleted first so it cannot pass the test. OpenConnections keeps the fresh test database
''' because DbLogicDb is already set.
''' </summary>
Public Class ExportTests
    <Fact>
    Public Sub ExportWritesThePatchReportsWithTheirSchema()
        NewDatabase()
        AddRow("Rpt_Cfg", "Rpt_Code,Rpt_Name,Rpt_Category,GENERAL,GENERAL_2", 323, "GSTR-1 Summary", "GST", "PURCHASE_|MATERIAL_", "SALE_|TAX_|OTHER_")
        AddRow("Rpt_Cfg", "Rpt_Code,Rpt_Name,Rpt_Category", 400, "Stock Summary", "STOCK")
        AddRow("RptRequiredColumns", "Rpt_Code,Rpt_Columns_Code,DEFA_NAME", 323, 1, "GSTIN")
        AddRow("RptRequiredColumns", "Rpt_Code,Rpt_Columns_Code,DEFA_NAME", 400, 2, "ITEM_NAME")
        Dim VarFolder As String = "D:/DotNetProjects/Logic.GSTPatch/Logic.GSTReportingPatch"
        IO.Directory.CreateDirectory(VarFolder)
        IO.File.Delete(VarFolder & "/GST_Report_Patch.xml")

        ' As FrmExportReports does it.
        Logic.NET.Shared.OpenConnections()
        CreatePatchDataSet("")

        Dim VarDs As New DataSet
        VarDs.ReadXml(VarFolder & "/GST_Report_Patch.xml")
        Assert.Equal(323L, VarDs.Tables("Rpt_Cfg").Rows.Cast(Of DataRow).Single().Item("Rpt_Code"))
        Assert.Equal("GSTIN", VarDs.Tables("RptRequiredColumns").Rows.Cast(Of DataRow).Single().Item("DEFA_NAME"))
    End Sub
End Class
