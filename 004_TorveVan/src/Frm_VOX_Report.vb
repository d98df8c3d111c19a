''' <summary>
''' Day-wise sale of the settled bills between two dates: the number of bills and their gross,
''' discount and net amounts for each day.
''' </summary>
Public Class Frm_VOX_Report

    Private Sub Frm_VOX_Report_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dt_From.Value = Today
        Dt_To.Value = Today
        Fill_Data()
    End Sub

    ''' <summary>
    ''' One row per day from X_From to X_To (both whole days) with the settled bills of that day.
    ''' Nothing and X_Error when the query fails.
    ''' </summary>
    Friend Shared Function Day_Wise_Sale(ByVal X_From As Date, ByVal X_To As Date, ByRef X_Error As String) As DataSet
        Dim X_Sql As String = "select CAST(REF_DATE as date) as [Sale Date], count(*) as [Bills]"
        X_Sql = X_Sql & ",sum(Gross_Amount) as [Gross Amount],sum(Discount_Amount) as [Discount Amount],sum(Net_Amount) as [Net Amount]"
        X_Sql = X_Sql & " from FI_giishead_SETTLED where REF_DATE >= ? and REF_DATE < ?"
        X_Sql = X_Sql & " group by CAST(REF_DATE as date) order by CAST(REF_DATE as date)"
        Return GetDataSet_With_Parameters(X_Sql, X_Error, X_From.Date, X_To.Date.AddDays(1))
    End Function

    Private Sub Fill_Data()
        Dim X_Error As String = ""
        Dim X_Ds As DataSet = Day_Wise_Sale(Dt_From.Value, Dt_To.Value, X_Error)
        If X_Error.Trim <> "" Then Exit Sub
        fg1.DataSource = X_Ds.Tables(0)
        M_Proc_Fg_Beautification(fg1, True)
        For J As Int16 = 0 To fg1.Cols.Count - 1
            fg1.Cols(J).AllowEditing = False
        Next
    End Sub

    Private Sub Cmd_MD_Fill_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MD_Fill_Data.Click
        Fill_Data()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Close()
    End Sub

End Class
