' Shows an item-wise sales history for one customer in a read-only grid. The constructor resolves
' the customer from either an ID or a first name against FI_Caller_Master and stores both in form
' fields. If anything fails there, it shows a message and disposes the form. On Load, LoadData
' uses the resolved ID to query settled and unsettled sale lines into fg1.
Imports ThinkSoftLib001
Imports C1.Win.C1FlexGrid
Public Class Frm_Customer_Item_Sale_Detail

    ''' <summary>
    ''' Stays 0 until resolved; LoadData splices it into both halves of its query, so an unresolved
    ''' ID finds no rows.
    ''' </summary>
    Dim XX_CustomerID As Int64 = 0
    Dim XX_CustomerName As String = ""
    Dim X_str As String = ""
    Dim X_Error As String = ""
    ''' <summary>
    ''' Shared by every query in the form; each GetDataSet call replaces it.
    ''' </summary>
    Dim X_DS As New DataSet

    ''' <summary>
    ''' A positive ID takes precedence, and the name is then looked up from it. Otherwise a
    ''' non-blank name is required, and the ID is looked up from that name.
    ''' </summary>
    Public Sub New(ByVal X_CustomerID As Long, ByVal X_CustomerName As String)
        ' This call initializes components and sets up controls.
        InitializeComponent()

        XX_CustomerID = X_CustomerID
        XX_CustomerName = X_CustomerName

        If XX_CustomerID > 0 Then
            X_str = "select Fname,Lname from FI_Caller_Master where CallerIDNumber=" & XX_CustomerID
            X_DS = GetDataSet(X_str, X_Error, "", True)
            If X_Error.Trim <> "" Then
                Dim XMsg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
                XMsg.ShowDialog()
                XMsg.Dispose()
                ' Disposing and leaving the constructor is how each failure path aborts; the
                ' caller still receives the instance.
                Me.Dispose()
                Exit Sub
            End If
            If X_DS.Tables(0).Rows.Count = 0 Then
                X_Error = "Customer Not Found for ID : " & XX_CustomerID
                Dim XMsg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
                XMsg.ShowDialog()
                XMsg.Dispose()
                Me.Dispose()
                Exit Sub
            End If
            XX_CustomerName = X_DS.Tables(0).Rows(0).Item("Fname").ToString.Trim
        Else
            If XX_CustomerName.Trim = "" Then

                X_Error = "Sorry Either Customer ID / Customer Name To Be Given.........!"
                Dim XMsg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
                XMsg.ShowDialog()
                XMsg.Dispose()
                Me.Dispose()
                Exit Sub
            End If
            ' Single quotes are doubled so a name such as O'Neil stays inside the SQL literal.
            X_str = "select CallerIDNumber from FI_Caller_Master where Fname='" & XX_CustomerName.Trim.Replace("'", "''") & "'"
            X_DS = GetDataSet(X_str, X_Error, "", True)

            If X_Error.Trim <> "" Then
                Dim XMsg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
                XMsg.ShowDialog()
                XMsg.Dispose()
                Me.Dispose()
                Exit Sub
            End If

            If X_DS.Tables(0).Rows.Count = 0 Then
                X_Error = "Customer Not Found For Name : " & XX_CustomerName
                Dim XMsg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
                XMsg.ShowDialog()
                XMsg.Dispose()
                Me.Dispose()
                Exit Sub
            End If
            ' When several callers share the first name, the first row returned supplies the ID.
            XX_CustomerID = X_DS.Tables(0).Rows(0).Item("CallerIDNumber").ToString.Trim
        End If
        ' The caption shows the name only when one is known, whether it was given or looked up.
        If XX_CustomerName.Trim <> "" Then
            Me.Text = "Item Wise Sale For Customer : " & XX_CustomerName
        End If
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' LoadData runs before Resize_Form, so the grid already has its data and column widths when
    ''' the form is resized.
    ''' </summary>
    Private Sub Frm_Customer_Item_Sale_Detail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
        Resize_Form(Me)
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' The form is hidden rather than closed, so the instance and its loaded data remain
        ' available to the caller.
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Memories_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    ''' <summary>
    ''' Both halves return identical columns, so UNION ALL can stack them; the literal Status column
    ''' tells settled lines from unsettled ones.
    ''' </summary>
    Private Sub LoadData()
        X_str = " SELECT top 500 item_desc,QTY,RATE,FTR_REF_DATE"
        X_str &= ",a.REf_NO,b.StationName"
        X_str &= ",b.userName"
        ' A correlated subquery fetches the provider's first name for each line; it yields NULL
        ' when no provider matches.
        X_str &= ",(SELECT First_name FROM  FI_Service_Provider WHERE  Service_Provider_ID =A.Service_Provider_ID) AS [ServiceProviderName]"
        X_str &= ",Service_Provider_ID  "
        X_str &= ",'Settled' As [Status]"
        X_str &= " FROM fi_giisftr_settled a "
        X_str &= ",fi_giishead_settled b "
        X_str &= " where a.ref_no = b.ref_no "
        X_str &= " and a.loc_code = b.loc_code"
        X_str &= " and b.CustomerID=" & XX_CustomerID

        X_str &= " union all"

        X_str &= " SELECT  item_desc,QTY,RATE,FTR_REF_DATE"
        X_str &= ",a.REf_NO,b.StationName"
        X_str &= ",b.userName"
        X_str &= ",(SELECT First_name FROM  FI_Service_Provider WHERE  Service_Provider_ID =A.Service_Provider_ID) AS [ServiceProviderName]"
        X_str &= ",Service_Provider_ID  "
        X_str &= ",'Un-Settle' As [Status]"
        X_str &= " FROM fi_giisftr a "
        X_str &= ",fi_giishead b "
        X_str &= " where a.ref_no = b.ref_no "
        X_str &= " and a.loc_code = b.loc_code"
        X_str &= " and b.CustomerID=" & XX_CustomerID
        ' This ORDER BY sorts the combined result: items alphabetically, and within each item the
        ' newest FTR_REF_DATE first.
        X_str &= " order by item_desc asc,FTR_REF_DATE desc "

        X_DS = GetDataSet(X_str, X_Error, "", True)
        If X_Error.Trim <> "" Then
            Dim XMsg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
            XMsg.ShowDialog()
            XMsg.Dispose()
            ' On a query error the grid keeps whatever it showed before.
            Exit Sub
        End If
        fg1.DataSource = X_DS.Tables(0)
        M_Proc_Fg_Beautification(fg1, True)

        fg1.Font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)

        ' Every column is made read-only after binding, so the grid only displays data.
        For Index As Int16 = 0 To fg1.Cols.Count - 1
            fg1.Cols(Index).AllowEditing = False
        Next
        ' Widths are set by position, so reordering the SELECT list changes which columns these
        ' sizes apply to.
        fg1.Cols(1).Width = 275
        fg1.Cols(2).Width = 60
        fg1.Cols(3).Width = 60
        fg1.Cols(4).Width = 80

    End Sub
End Class
