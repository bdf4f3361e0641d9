' Copies selected report definitions from the tables returned by GetMasterTable into DbLogicDb,
' together with each report's RptRequiredColumns rows. SaveGSTReport skips any report whose
' category and name already exist in Rpt_Cfg. It inserts the rest, with GENERAL and GENERAL_2
' rewritten by UpdateGeneralValues. It then inserts the report's required columns, pointed at the
' new report code and at the RptColumns code found by category and DEFA_NAME. All inserts share
' one transaction, and any exception rolls it back before being rethrown.
Imports System.ComponentModel
Imports LogicADONET
Imports Logic.NET.Shared

Public Class ClassSaveGSTReports
    Public Event ShowMessage(paraMsg As String)

    ''' <summary>
    ''' paraSelectedRptCodes is pasted verbatim into an IN list, so it must be a comma-separated
    ''' list of numeric codes such as "12,15".
    ''' </summary>
    Public Sub SaveGSTReport(paraSelectedRptCodes As String)
        ' True only while a transaction is open, so the Catch rolls back only a transaction this
        ' method began.
        Dim ApplyTransaction As Boolean = False
        Dim DtRptConfig As New DataTable()
        Dim DtRptRequiredColumns As New DataTable()
        Dim DtTemp = New DataTable()
        Dim NewRptCode As Integer = 0
        Dim RptCategory As String = ""
        Try
            ''add data in Rpt_Cfg
            DtRptConfig = GetMasterTable("Rpt_Cfg")
            DtRptRequiredColumns = GetMasterTable("RptRequiredColumns")
            ' Filters the in-memory master table, so the selected codes are master codes, not
            ' codes in DbLogicDb.
            Dim DrRptConfigRows As DataRow() = DtRptConfig.Select(" Rpt_Code In ( " & paraSelectedRptCodes & ") ")
            DtTemp = DrRptConfigRows.CopyToDataTable
            If DtTemp IsNot Nothing AndAlso DtTemp.Rows.Count > 0 Then
                DbLogicDb.BeginTransaction()
                ApplyTransaction = True
                For Each DRow As DataRow In DtTemp.Rows
                    ' RptCategory holds the category of the report being copied; the RptColumns
                    ' lookup for its child rows needs it.
                    If RptCategory.Trim <> DRow.Item("Rpt_Category").ToString.Trim Then
                        RptCategory = DRow.Item("Rpt_Category").ToString.Trim
                    End If
                    ' Appending "" turns a null scalar into "", and Val("") is 0. A report with no
                    ' match is therefore inserted, while an existing one is skipped together with
                    ' all of its required columns.
                    If Val(DbLogicDb.ExecuteScaler("SELECT Rpt_Code FROM Rpt_Cfg WHERE Rpt_Category = '" & DRow.Item("Rpt_Category").ToString.Trim.Replace("'", "''") & "' AND Rpt_Name = '" & DRow.Item("Rpt_Name").ToString.Trim.Replace("'", "''") & "'") & "") <= 0 Then
                        DbLogicDb.InsertRecord("Rpt_Cfg")
                        For Each DCol As DataColumn In DtTemp.Columns
                            Select Case DCol.ColumnName.Trim.ToUpper
                                ' Rpt_Code is not copied; the new row gets its own code, which is
                                ' read back into NewRptCode.
                                Case "Rpt_Code".ToUpper
                                    '' nothing to do here
                                Case "GENERAL"
                                    ' GENERAL is rebuilt for purchase use ("PU") and GENERAL_2 for
                                    ' sale use ("SL").
                                    DbLogicDb.SetFieldValue(DCol.ColumnName, UpdateGeneralValues(DRow.Item(DCol.ColumnName), "PU"))
                                Case "GENERAL_2"
                                    DbLogicDb.SetFieldValue(DCol.ColumnName, UpdateGeneralValues(DRow.Item(DCol.ColumnName), "SL"))
                                Case Else
                                    DbLogicDb.SetFieldValue(DCol.ColumnName, DRow.Item(DCol.ColumnName))
                            End Select
                        Next
                        DbLogicDb.Update(NewRptCode)
                        ' Child rows are copied only when Update returned a positive new code.
                        If NewRptCode > 0 Then
                            If DtRptRequiredColumns IsNot Nothing AndAlso DtRptRequiredColumns.Rows.Count > 0 Then
                                ' Child rows are found by the source row's own Rpt_Code, not by
                                ' NewRptCode.
                                Dim DwRptRequiredColumns As DataRow() = DtRptRequiredColumns.Select(" Rpt_Code = " & DRow.Item("Rpt_Code") & "")

                                If DwRptRequiredColumns IsNot Nothing AndAlso DwRptRequiredColumns.Count > 0 Then
                                    Dim DtRptRequiredColumnsChild As DataTable = DwRptRequiredColumns.CopyToDataTable
                                    If DtRptRequiredColumnsChild IsNot Nothing AndAlso DtRptRequiredColumnsChild.Rows.Count > 0 Then
                                        For Each DRow1 As DataRow In DtRptRequiredColumnsChild.Rows
                                            DbLogicDb.InsertRecord("RptRequiredColumns")
                                            For Each DCol2 As DataColumn In DtRptRequiredColumnsChild.Columns
                                                Select Case DCol2.ColumnName.Trim.ToUpper
                                                    ' Column_Code is never copied; every other column is
                                                    ' handled by the inner Select.
                                                    Case Is <> "COLUMN_CODE".ToUpper
                                                        Select Case DCol2.ColumnName.Trim.ToUpper
                                                            Case "Rpt_Code".ToUpper
                                                                ' Links the child row to the newly inserted report
                                                                ' instead of the master code.
                                                                DbLogicDb.SetFieldValue(DCol2.ColumnName, NewRptCode)
                                                            Case "Rpt_Columns_Code".ToUpper
                                                                Dim RptColumnsCode As Double = 0D
                                                                ' The master Rpt_Columns_Code is not reused. The
                                                                ' local RptColumns row with the same category and
                                                                ' DEFA_NAME supplies it, and a null result counts as
                                                                ' 0.
                                                                RptColumnsCode = Val(DbLogicDb.ExecuteScaler("Select Rpt_Columns_Code From RptColumns " &
                                                                                                             " WHERE Rpt_Category ='" & RptCategory.Trim.Replace("'", "''") & "'" &
                                                                                                             " AND DEFA_NAME = '" & (DRow1.Item("DEFA_NAME") & "").Replace("'", "''") & "'") & "")
                                                                If RptColumnsCode > 0 Then
                                                                    DbLogicDb.SetFieldValue(DCol2.ColumnName, RptColumnsCode)
                                                                Else
                                                                    ' A missing match aborts the whole save, and the
                                                                    ' rollback also discards reports already inserted in
                                                                    ' this call.
                                                                    Throw New WarningException("RptColumns Not Updated, Please Run Data Patches First..")
                                                                End If
                                                            Case Else
                                                                DbLogicDb.SetFieldValue(DCol2.ColumnName, DRow1.Item(DCol2.ColumnName))
                                                        End Select
                                                End Select
                                            Next
                                            DbLogicDb.Update()
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                ' Commit happens only after every selected report has been processed.
                DbLogicDb.CommitTransaction()
                ApplyTransaction = False
            End If

        Catch ex As Exception
            If ApplyTransaction Then
                DbLogicDb.RollBackTransaction()
            End If
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds a pipe-separated GENERAL string. It replaces recognised segments with a fixed
    ''' prefix followed by comma-joined Act_Code values from Accounts. Any codes already in a
    ''' replaced segment are dropped, and unrecognised segments pass through unchanged.
    ''' </summary>
    Private Function UpdateGeneralValues(paraGenStr As String, paraUseFor As String) As String
        'EXISTING STRUCTURE &H|MATERIAL_|PAY_|LABOUR_|EXP_|OTHER_|...&H|TAX_|.....
        Dim GenUpdatedStr As String = Nothing
        Dim PrevStr As String = ""
        If paraUseFor = "PU" Then
            PrevStr = "PURCHASE_"
        Else
            PrevStr = "SALE_"
        End If
        Dim StrArray() As String = paraGenStr.Split("|"c)
        ' Only a first segment that already carries the prefix is rewritten. For example, with
        ' GST-type accounts 10 and 11 and GST-named accounts 20, "PURCHASE_5|TAX_1" becomes
        ' "PURCHASE_10,11,20|TAX_1".
        If StrArray(0).StartsWith(PrevStr) Then
            Dim DTS As DataTable = DbLogicDb.ExecuteQuery("SELECT Act_Code FROM Accounts WHERE Act_GST_Type > 0 ")
            If DTS.Rows.Count > 0 Then
                ' Distinct removes duplicates only within this query's result.
                PrevStr = PrevStr & Join(DTS.Rows.Cast(Of DataRow)().Select(Function(DtRow) DtRow("Act_Code")).Distinct().ToArray(), ",")
            End If
            ' Act_Type is matched against paraUseFor, so purchase strings take "PU" accounts and
            ' sale strings take "SL" accounts whose name contains GST.
            DTS = DbLogicDb.ExecuteQuery("SELECT Act_Code FROM Accounts WHERE Act_Type ='" & paraUseFor & "' AND Act_Name LIKE '" & DbLogicDb.Parse.WildCardChar & "GST" & DbLogicDb.Parse.WildCardChar & "'")
            If DTS.Rows.Count > 0 Then
                ' A separator is needed only when the first query already appended codes;
                ' otherwise the prefix still ends with "_".
                If Not PrevStr.EndsWith("_") Then
                    PrevStr = PrevStr & ","
                End If
                PrevStr = PrevStr & Join(DTS.Rows.Cast(Of DataRow)().Select(Function(DtRow) DtRow("Act_Code")).Distinct().ToArray(), ",")
            End If
            StrArray(0) = PrevStr
        End If
        ' Sale strings also rewrite a TAX_ second segment and an OTHER_ third segment, using only
        ' GST-type accounts.
        If paraUseFor = "SL" Then
            ' Count checks keep short strings from indexing past the array.
            If StrArray.Count > 1 Then
                Dim FirstPrevStr = "TAX_"
                If StrArray(1).StartsWith(FirstPrevStr) Then
                    Dim DTS As DataTable = DbLogicDb.ExecuteQuery("SELECT Act_Code FROM Accounts WHERE Act_GST_Type > 0 ")
                    If DTS.Rows.Count > 0 Then
                        FirstPrevStr = FirstPrevStr & Join(DTS.Rows.Cast(Of DataRow)().Select(Function(DtRow) DtRow("Act_Code")).Distinct().ToArray(), ",")
                    End If
                    StrArray(1) = FirstPrevStr
                End If
            End If
            If StrArray.Count > 2 Then
                Dim SecondPrevStr = "OTHER_"
                If StrArray(2).StartsWith(SecondPrevStr) Then
                    Dim DTS As DataTable = DbLogicDb.ExecuteQuery("SELECT Act_Code FROM Accounts WHERE Act_GST_Type > 0 ")
                    If DTS.Rows.Count > 0 Then
                        SecondPrevStr = SecondPrevStr & Join(DTS.Rows.Cast(Of DataRow)().Select(Function(DtRow) DtRow("Act_Code")).Distinct().ToArray(), ",")
                    End If
                    StrArray(2) = SecondPrevStr
                End If
            End If
        End If
        ' Rejoins the segments. GenUpdatedStr starts as Nothing, so no separator goes before the
        ' first segment.
        For Each Rs In StrArray
            If GenUpdatedStr IsNot Nothing Then
                GenUpdatedStr = GenUpdatedStr & "|"
            End If
            GenUpdatedStr = GenUpdatedStr & Rs
        Next
        Return GenUpdatedStr
    End Function


End Class
