Imports System.ComponentModel
Imports Logic.NET.Shared

Public Class SaveTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from a new database.
    ''' GetGSTPatchFile runs with VarDsMainPatch empty, then five accounts and two GST columns are
    ''' added.
    ''' </summary>
    Public Sub New()
        NewDatabase()
        VarDsMainPatch = New DataSet
        GetGSTPatchFile()
        AddRow("Accounts", "Act_Code,Act_Name,Act_Type,Act_GST_Type", 5, "CGST", "TX", 1)
        AddRow("Accounts", "Act_Code,Act_Name,Act_Type,Act_GST_Type", 7, "SGST", "TX", 2)
        AddRow("Accounts", "Act_Code,Act_Name,Act_Type,Act_GST_Type", 9, "Purchase GST 18%", "PU", 0)
        AddRow("Accounts", "Act_Code,Act_Name,Act_Type,Act_GST_Type", 11, "Sales GST 18%", "SL", 0)
        AddRow("Accounts", "Act_Code,Act_Name,Act_Type,Act_GST_Type", 12, "Sales Exempt", "SL", 0)
        AddRow("RptColumns", "Rpt_Columns_Code,Rpt_Category,DEFA_NAME", 101, "GST", "GSTIN")
        AddRow("RptColumns", "Rpt_Columns_Code,Rpt_Category,DEFA_NAME", 102, "GST", "TAXABLE_VALUE")
    End Sub

    ''' <summary>
    ''' Flattens each row to its fields joined by ";", so a whole row is compared as one string.
    ''' </summary>
    Private Function Rows(ByVal paraSql As String) As String()
        Return DbLogicDb.ExecuteQuery(paraSql).Rows.Cast(Of DataRow).Select(Function(VarRow) String.Join(";", VarRow.ItemArray)).ToArray()
    End Function

    <Fact>
    Public Sub SaveAddsTheChosenReportsOnceWithNewCodesAndGSTAccounts()
        ' Column 103 is added only here. The other test shows that saving fails when a required
        ' column is absent from RptColumns.
        AddRow("RptColumns", "Rpt_Columns_Code,Rpt_Category,DEFA_NAME", 103, "GST", "INVOICE_NO")
        ' The second run must leave exactly the same rows, so reports that are already saved are
        ' not added again.
        For VarRun As Integer = 1 To 2
            Dim ClsSaveGSTReports As New ClassSaveGSTReports
            ClsSaveGSTReports.SaveGSTReport("323,317")

            ' The tax accounts 5 and 7 appear in every filled list, purchase account 9 only under
            ' PURCHASE_, and sales account 11 only under SALE_, while exempt account 12 appears
            ' nowhere. The codes are 1 and 2, new keys, not 323 or 317.
            Assert.Equal({"1;GSTR-1 B2B Invoices;GST;PURCHASE_5,7,9|MATERIAL_|PAY_|LABOUR_|EXP_|OTHER_;SALE_5,7,11|TAX_5,7|OTHER_5,7",
                          "2;GSTR-1 Summary;GST;PURCHASE_5,7,9|MATERIAL_|PAY_|LABOUR_|EXP_|OTHER_;SALE_5,7,11|TAX_5,7|OTHER_5,7"},
                         Rows("SELECT * FROM Rpt_Cfg ORDER BY Rpt_Code"))
            ' COLUMN_CODE follows insertion order, so this checks which columns each new report
            ' received.
            Assert.Equal({"1;101;GSTIN", "1;103;INVOICE_NO", "2;101;GSTIN", "2;102;TAXABLE_VALUE"},
                         Rows("SELECT Rpt_Code, Rpt_Columns_Code, DEFA_NAME FROM RptRequiredColumns ORDER BY COLUMN_CODE"))
        Next
    End Sub

    <Fact>
    Public Sub RequiredColumnMissingFromRptColumnsRollsBackEveryReport()
        Dim VarError As WarningException = Assert.Throws(Of WarningException)(Sub() Call New ClassSaveGSTReports().SaveGSTReport("323,317"))

        Assert.Equal("RptColumns Not Updated, Please Run Data Patches First..", VarError.Message)
        ' Both tables are empty, so rows written before the failed column check were rolled back
        ' as well.
        Assert.Empty(Rows("SELECT * FROM Rpt_Cfg"))
        Assert.Empty(Rows("SELECT * FROM RptRequiredColumns"))
    End Sub
End Class
