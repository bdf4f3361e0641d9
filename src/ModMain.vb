' Holds the patch data set shared across the program, with routines to fill it and build it.
' GetGSTPatchFile loads the XML patch built into the program into that data set, and
' GetMasterTable looks up one of its tables by name. CreatePatchDataSet builds such a patch by
' querying the database and writing the tables out together with their schema.
Imports Logic.NET.Shared

Module ModMain
    Public VarDsMainPatch As New DataSet
    Public Function GetMasterTable(ByVal paraTableName As String) As DataTable
        ' Returns Nothing, not an empty table, when the patch has no table by that name.
        If VarDsMainPatch.Tables.Contains(paraTableName) = True Then
            Return VarDsMainPatch.Tables(paraTableName)
        Else
            Return Nothing
        End If
    End Function

    Public Function GetGSTPatchFile() As Boolean
        Try
            Dim VarStrReader As New IO.StringReader(My.Resources.GST_Report_Patch)
            ' Reads into the shared data set, so callers then get its tables through
            ' GetMasterTable.
            VarDsMainPatch.ReadXml(VarStrReader)
            If VarDsMainPatch.Tables.Count > 0 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            SharedMethods.DisplayError(ex)
            Return False
        End Try
    End Function

    Public Sub CreatePatchDataSet(ByVal paraRptCodesString As String)
        Dim VarDsGSTPatch As New DataSet
        ' The codes queried are this fixed list; the value passed in is replaced.
        paraRptCodesString = "323,317,319,320,321,324,308,316,314"
        If paraRptCodesString.Trim <> "" Then
            Dim VarDtRptCfg As DataTable = SharedMethods.DbLogicDb.ExecuteQuery("SELECT * FROM Rpt_Cfg WHERE Rpt_Code IN(" & paraRptCodesString & ")")
            VarDtRptCfg.TableName = "Rpt_Cfg"
            VarDsGSTPatch.Tables.Add(VarDtRptCfg)


            Dim VarDtRptRequiredColumns As DataTable = SharedMethods.DbLogicDb.ExecuteQuery("SELECT * FROM RptRequiredColumns WHERE Rpt_Code IN(" & paraRptCodesString & ")")
            VarDtRptRequiredColumns.TableName = "RptRequiredColumns"
            VarDsGSTPatch.Tables.Add(VarDtRptRequiredColumns)

            ' Writing the schema with the data keeps the column types when the file is later read
            ' back with ReadXml.
            VarDsGSTPatch.WriteXml("D:\DotNetProjects\Logic.GSTPatch\Logic.GSTReportingPatch\GST_Report_Patch.xml", XmlWriteMode.WriteSchema)
        End If
    End Sub
End Module
