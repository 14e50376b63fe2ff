' Reads every row of W_DatPassBook in INDEX order into a typed DataSet and shows it as a
' print-layout local report. The caller first hands over a connected DB library through frLib_DB,
' then shows the form, and the Load handler uses that library for the query, null-to-string
' conversion and date splitting. Each row is shaped for printing: a name repeated from the
' previous row is blanked, the date is rebuilt as year/month/day, and numeric amounts get
' thousands separators.
Imports Cls.Lib_Base
Imports Cls.Lib_DB
Imports Cls.Lib_File

Public Class Dialog3
    Private prLib_DB As Cls.Lib_DB
    Private Const CprFrmName As String = "Dialog3"

    '-------------------------------------------------------------------------------
    '　機能：外部からプロパティ設定用関数
    '　引数：((I)オブジェクト
    '-------------------------------------------------------------------------------
    Friend Sub frLib_DB(ByVal objValue As Cls.Lib_DB)
        ' Must be called before the form is shown, because the Load handler runs its query through
        ' this object.
        prLib_DB = objValue
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：ロード処理
    '　引数：(I)
    '-------------------------------------------------------------------------------
    Private Sub Dialog3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim objDataReader As Object = Nothing

        Try
            Dim reportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource
            Dim dataSet1 As New DataSet1
            Dim shimei As String = ""

            objDataReader = prLib_DB.Fnc_LD_Select("SELECT * FROM W_DatPassBook ORDER BY INDEX")
            'DATASETクリア
            dataSet1.DataTable1.Clear()

            ' Each pass sets every column's DefaultValue and then calls Rows.Add() with no
            ' arguments, so the new row takes those defaults as its values.
            While objDataReader.Read()
                ' shimei holds the previous row's name, so consecutive rows of one person show it
                ' once: A, A, B becomes A, blank, B.
                If shimei = prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("SHIMEI")) Then
                    dataSet1.DataTable1.SHIMEIColumn.DefaultValue = ""
                Else
                    dataSet1.DataTable1.SHIMEIColumn.DefaultValue = prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("SHIMEI"))
                End If
                dataSet1.DataTable1.GINKOColumn.DefaultValue = prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("GINKO"))
                dataSet1.DataTable1.KOUZAColumn.DefaultValue = prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("KOUZA"))
                dataSet1.DataTable1.YOKINColumn.DefaultValue = prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("YOKIN"))
                dataSet1.DataTable1.KOUZABANGOColumn.DefaultValue = prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("KOUZABANGO"))
                If Not prLib_DB.Fnc_LB_IsNull(objDataReader("YOKINYMD")) Then
                    dataSet1.DataTable1.YOKINYMDColumn.DefaultValue = prLib_DB.Fnc_LB_GetYMD(prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("YOKINYMD")), grDatePara.Year) & "/" &
                                                                      prLib_DB.Fnc_LB_GetYMD(prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("YOKINYMD")), grDatePara.Month) & "/" &
                                                                      prLib_DB.Fnc_LB_GetYMD(prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("YOKINYMD")), grDatePara.Day)
                Else
                    dataSet1.DataTable1.YOKINYMDColumn.DefaultValue = prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("YOKINYMD"))
                End If
                dataSet1.DataTable1.RIRITUColumn.DefaultValue = prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("RIRITU"))
                dataSet1.DataTable1.FUKURIColumn.DefaultValue = prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("FUKURI"))

                ' Numeric amounts are converted to Long and grouped, e.g. 1234567 becomes
                ' 1,234,567 and 0 stays 0; other text prints as stored.
                If IsNumeric(prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("YOKINGAKU"))) Then
                    dataSet1.DataTable1.YOKINGAKUColumn.DefaultValue = Format(CLng(prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("YOKINGAKU"))), "###,###,###,##0")
                Else
                    dataSet1.DataTable1.YOKINGAKUColumn.DefaultValue = prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("YOKINGAKU"))
                End If
                dataSet1.DataTable1.BIKOUColumn.DefaultValue = prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("BIKOU"))
                dataSet1.DataTable1.Rows.Add()

                shimei = prLib_DB.Fnc_LD_NullToStrSQL(objDataReader("SHIMEI"))
            End While

            objDataReader.Close()

            ' The name DataSet1 must match the dataset name in the report definition, or the
            ' report finds no data.
            reportDataSource1 = New Microsoft.Reporting.WinForms.ReportDataSource("DataSet1", dataSet1.Tables("DataTable1"))
            Me.ReportViewer1.LocalReport.DataSources.Add(reportDataSource1)

            Me.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)

            Me.ReportViewer1.RefreshReport()

        Catch ex As Exception
            Call prLib_DB.Sub_LF_LogOutPut(ex, "")

        Finally
            ' The reader is Nothing when the select itself failed.
            If objDataReader IsNot Nothing Then objDataReader.Dispose()
            objDataReader = Nothing

        End Try

        ' Also runs after a logged failure, so the viewer still renders with whatever rows were
        ' added.
        Me.ReportViewer1.RefreshReport()

    End Sub

End Class
