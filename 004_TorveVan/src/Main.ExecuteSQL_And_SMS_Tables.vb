' Creates and seeds the SMS and order-mode link tables, and sets up a delete guard on the link
' table. It also holds several helpers that run one SQL statement and a pair of functions that
' turn text into three-digit character codes and back. Every schema statement goes through
' ExecuteSQL on the shared gOleDBCnn, which must already be open. ExecuteSQL returns any failure
' as a message in its ByRef string, and callers here ignore it. So statements that hit an existing
' table, column or key just fail quietly, and the whole routine can be run again.
Imports System
Imports System.Data
Imports System.Drawing.Printing
Imports System.Math
Imports System.Security.Cryptography
Imports Microsoft.Win32

Imports ThinkSoftLib001.Data_Manipulation_Funtions
Imports ThinkSoftLib001.User_Details_Management
Imports ThinkSoftLib001.Data_Entry_Validation
Imports System.Data.OleDb
Imports System.Management


Partial Module Main

   ''' <summary>
   ''' Runs every statement in turn whatever the earlier ones did and always returns True. On a
   ''' second run the creates fail because the tables exist, and the inserts fail on duplicate Code
   ''' keys, which leaves the existing rows untouched.
   ''' </summary>
   Public Function Update_SMS_Management() As Boolean
      Dim X_Sql As String
      Dim X_ErrorStr As String

      X_Sql = ""
		X_ErrorStr = ""
      ' Access needs MEMO for unbounded text, while the other engine branch uses text.
      If M_MS_Access_Database Then
         X_Sql = "create table FI_SMS_COMMAND ( SMS_COMMAND MEMO,SMS_TO varchar(50),SMS_MESSAGE varchar(50) )"
      Else
         X_Sql = "create table FI_SMS_COMMAND ( SMS_COMMAND text,SMS_TO varchar(50),SMS_MESSAGE varchar(50) )"
      End If
      ExecuteSQL(X_Sql, X_ErrorStr)

      X_ErrorStr = ""
      If M_MS_Access_Database Then
         X_Sql = "create table FI_SMS_PARAMETER(Code int not null primary key,Name varchar(50),Parameter varchar(100),Std_Message memo ) "
      Else
         X_Sql = "create table FI_SMS_PARAMETER(Code int not null primary key,Name varchar(50),Parameter varchar(100),Std_Message text ) "
      End If
      ExecuteSQL(X_Sql, X_ErrorStr)


      ' X_ErrorStr is not cleared here because ExecuteSQL clears it on every call.
      X_Sql = "insert into FI_SMS_PARAMETER(Code,Name,Parameter,Std_Message) values(1,'Message at Start Bill','1',' ') "
      ExecuteSQL(X_Sql, X_ErrorStr)

      X_Sql = "insert into FI_SMS_PARAMETER(Code,Name,Parameter,Std_Message) values(2,'Message at Settle Bill','1',' ') "
      ExecuteSQL(X_Sql, X_ErrorStr)

      If M_MS_Access_Database Then
         X_Sql = "create table FI_SMS_SENT_HISTORY(SMS_Sender_ID int,SMS_Sender_From varchar(100),SMS_TO memo,SMS_MESSAGE memo,SMS_Return_Msg memo,Sent_DateTime datetime)"
      Else
			X_Sql = "create table FI_SMS_SENT_HISTORY(SMS_Sender_ID int,SMS_Sender_From varchar(100),SMS_TO text,SMS_MESSAGE text,SMS_Return_Msg text,Sent_DateTime datetime)"
		End If
		ExecuteSQL(X_Sql, X_ErrorStr)
		' Called only after the create statement above has run, so the history table is in place
		' first.
		M_Proc_Create_unique_guid_For_Table("FI_SMS_SENT_HISTORY")

		Create_Mode_Master_Link()

		Return True

	End Function

	''' <summary>
	''' The composite key (Mode_Code_Master, Mode_Code_Link) identifies a mode, and Record_ID is a
	''' second unique handle for it. Link 0 under each master is the base mode, and higher links are
	''' sub-modes under it.
	''' </summary>
	Private Sub Create_Mode_Master_Link()
		Dim pSql As String = ""
		Dim pResult As String = ""

		pSql = "Create table Mode_Master_Link("
		pSql += " Mode_Code_Master int not null "
		' The range check is added only for SQL Server and allows master codes 1 to 4, which
		' matches the four base rows inserted below.
		If General_Variables.M_MS_Sql_Database = True Then
			pSql += " CHECK (Mode_Code_Master > 0 And Mode_Code_Master < 5) "
		End If
		pSql += ",Mode_Code_Link int Not null"
		If General_Variables.M_MS_Sql_Database = True Then
			pSql += ",Mode_Name_Link nvarchar(100)"
			pSql += ",Mode_Name_Link_Oth nvarchar(100)"
		Else
			pSql += ",Mode_Name_Link varchar(100)"
			pSql += ",Mode_Name_Link_Oth varchar(100)"
		End If
		pSql += ",Record_ID int"
		pSql += ",Status varchar(3)"
		pSql += ",Order_by int"
		pSql += ",constraint PK_Mode_Master_Link primary key(Mode_Code_Master,Mode_Code_Link)"
		pSql += ")"
		ExecuteSQL(pSql, pResult)

		pSql = "create unique index IDX_Mode_Master_Link ON Mode_Master_Link(Record_ID)"
		ExecuteSQL(pSql, pResult)

		pSql = "insert into Mode_Master_Link("
		pSql += " Mode_Code_Master"
		pSql += ",Mode_Code_Link"
		pSql += ",Mode_Name_Link"
		pSql += ",Mode_Name_Link_Oth"
		pSql += ",Record_ID"
		pSql += ",Status"
		pSql += ",Order_By"
		' Record_IDs 1 to 6 are given by hand and must stay distinct because of the unique index
		' on Record_ID.
		pSql += ") values(1,0,'Dine In','Dine In',1,'Yes',0)"
		ExecuteSQL(pSql, pResult)

		pSql = "insert into Mode_Master_Link("
		pSql += " Mode_Code_Master"
		pSql += ",Mode_Code_Link"
		pSql += ",Mode_Name_Link"
		pSql += ",Mode_Name_Link_Oth"
		pSql += ",Record_ID"
		pSql += ",Status"
		pSql += ",Order_By"
		pSql += ") values(2,0,'Counter','Counter',2,'Yes',0)"
		ExecuteSQL(pSql, pResult)

		pSql = "insert into Mode_Master_Link("
		pSql += " Mode_Code_Master"
		pSql += ",Mode_Code_Link"
		pSql += ",Mode_Name_Link"
		pSql += ",Mode_Name_Link_Oth"
		pSql += ",Record_ID"
		pSql += ",Status"
		pSql += ",Order_By"
		pSql += ") values(3,0,'Delivery','Delivery',3,'Yes',0)"
		ExecuteSQL(pSql, pResult)

		pSql = "insert into Mode_Master_Link("
		pSql += " Mode_Code_Master"
		pSql += ",Mode_Code_Link"
		pSql += ",Mode_Name_Link"
		pSql += ",Mode_Name_Link_Oth"
		pSql += ",Record_ID"
		pSql += ",Status"
		pSql += ",Order_By"
		pSql += ") values(4,0,'Corporate Sale','Corporate Sale',4,'Yes',0)"
		ExecuteSQL(pSql, pResult)


		pSql = "insert into Mode_Master_Link("
		pSql += " Mode_Code_Master"
		pSql += ",Mode_Code_Link"
		pSql += ",Mode_Name_Link"
		pSql += ",Mode_Name_Link_Oth"
		pSql += ",Record_ID"
		pSql += ",Status"
		pSql += ",Order_By"
		' Sub-modes hang under master 3 (Delivery) as links 1 and 2, and they start with Status
		' 'No', unlike the base modes.
		pSql += ") values(3,1,'ZOMATO','ZOMATO',5,'No',0)"
		ExecuteSQL(pSql, pResult)

		pSql = "insert into Mode_Master_Link("
		pSql += " Mode_Code_Master"
		pSql += ",Mode_Code_Link"
		pSql += ",Mode_Name_Link"
		pSql += ",Mode_Name_Link_Oth"
		pSql += ",Record_ID"
		pSql += ",Status"
		pSql += ",Order_By"
		pSql += ") values(3,2,'TALABAT','TALABAT',6,'No',1)"
		ExecuteSQL(pSql, pResult)

		pSql = "create table MODE_Code_Link_fi_itmmast "
		pSql += "(Mode_Code int "
		pSql += ",Mode_Code_Link int "
		pSql += ",ItemId int"
		pSql += ",Mode_Master_Link_Record_Id int "
		If General_Variables.M_MS_Sql_Database = True Then
			pSql += ",Mode_Link_Sale_Price decimal(18,3)"
		Else
			pSql += ",Mode_Link_Sale_Price double"
		End If

		' An item can have one price per mode, and the index below also keeps the pair
		' (Mode_Master_Link_Record_Id, ItemId) unique.
		pSql += ",constraint PK_MODE_Code_Link_fi_itmmast Primary key(Mode_Code,Mode_Code_Link,ItemId) "
		pSql += ")"
		ExecuteSQL(pSql, pResult)

		pSql = "create unique index IDXMODE_Code_Link_fi_itmmast ON MODE_Code_Link_fi_itmmast(Mode_Master_Link_Record_Id,ItemId)"
		ExecuteSQL(pSql, pResult)

		' Rows already stored with the spelling 'ZOMOTO' are renamed, so existing databases end up
		' with the same name as a fresh insert.
		pSql = "UPDATE Mode_Master_Link SET Mode_Name_Link ='ZOMATO' WHERE Mode_Name_Link='ZOMOTO'"
		ExecuteSQL(pSql, pResult)

		pSql = "UPDATE Mode_Master_Link SET Mode_Name_Link_Oth ='ZOMATO' WHERE Mode_Name_Link_Oth='ZOMOTO'"
		ExecuteSQL(pSql, pResult)

		pSql = "alter table fi_giishead add Mode_Code_Link int"
		ExecuteSQL(pSql, pResult)

		' Existing bill headers get link 0, which means the base mode of their master, instead of
		' NULL.
		pSql = "update fi_giishead set Mode_Code_Link=0 where Mode_Code_Link is null"
		ExecuteSQL(pSql, pResult)

		pSql = "alter table fi_giishead_settled add Mode_Code_Link int"
		ExecuteSQL(pSql, pResult)

		pSql = "update fi_giishead_settled set Mode_Code_Link=0 where Mode_Code_Link is null"
		ExecuteSQL(pSql, pResult)


		' Dropping first lets the create below run again. On a first run the drop just fails and
		' the error is ignored.
		pSql = "drop TRIGGER Mode_Master_Link_DELETE"
		ExecuteSQL(pSql, pResult)


		' T-SQL syntax, so on Access this fails quietly. The trigger matches only Mode_Code_Link,
		' not the master code. For example, deleting (3,1) 'ZOMATO' is refused if any open or
		' settled header has Mode_Code_Link = 1, whatever its master mode.
		pSql = "create TRIGGER Mode_Master_Link_DELETE  ON Mode_Master_Link WITH ENCRYPTION FOR DELETE "
		pSql += " AS  "
		pSql += " If exists(SELECT top 1 ref_no from fi_giishead where Mode_Code_Link in (SELECT deleted.Mode_Code_Link FROM deleted))  "
		pSql += " begin "
		pSql += " RAISERROR('Sorry Record found at Giishead', 16, 1)  "
		pSql += " Rollback TRANSACTION  "
		pSql += " End "
		pSql += " If exists(SELECT top 1 ref_no from FI_giishead_SETTLED where Mode_Code_Link in (SELECT deleted.Mode_Code_Link FROM deleted))  "
		pSql += " begin"
		pSql += " RAISERROR('Sorry Record found at Giishead Settled', 16, 1) "
		pSql += " Rollback TRANSACTION "
		pSql += " End"
		ExecuteSQL(pSql, pResult)
	End Sub

	''' <summary>
	''' An empty X_Error after the call means the statement succeeded, and a non-empty one holds the
	''' exception message.
	''' </summary>
	Public Function ExecuteSQL(ByVal pSQl As String, ByRef X_Error As String) As Integer

		X_Error = ""

		Try
			Dim pCmd As New OleDb.OleDbCommand(pSQl, gOleDBCnn)
			pCmd.ExecuteNonQuery()
			pCmd.Dispose()

		Catch ex As Exception
			X_Error = ex.Message()
		End Try

	End Function

	''' <summary>
	''' Reuses the shared command object for the current engine and overwrites its CommandText, so
	''' any text set on it before is lost.
	''' </summary>
	Private Function ExecuteSQL_NEW(ByVal pSQl As String, ByRef X_Error As String) As Integer

		X_Error = ""

		If M_MS_Access_Database = True Then
			Try
				gOleDBCommand.CommandText = pSQl
				gOleDBCommand.ExecuteNonQuery()

			Catch ex As Exception
				X_Error = ex.Message()
			End Try

		Else
			Try
				gSQLCommand.CommandText = pSQl
				gSQLCommand.ExecuteNonQuery()

			Catch ex As Exception
				X_Error = ex.Message()
			End Try

		End If
	End Function

	''' <summary>
	''' Works the same way as ExecuteSQL, on the shared gOleDBCnn.
	''' </summary>
	Public Function ExecuteSQL_SERVER(ByVal pSQl As String, ByRef X_Error As String) As Integer

		X_Error = ""

		Try
			Dim pCmd As New OleDb.OleDbCommand(pSQl, gOleDBCnn)
			pCmd.ExecuteNonQuery()
			pCmd.Dispose()

		Catch ex As Exception
			X_Error = ex.Message()
		End Try

	End Function

    ''' <summary>
    ''' Opens a separate connection from BuildSQLConnectionString_SERVER for this one statement. The
    ''' Finally block disposes it even when opening or running fails.
    ''' </summary>
    Public Function ExecuteSQL_SERVER_MCB(ByVal pSQl As String, ByRef X_Error As String) As Integer

        X_Error = ""
        Dim pSQlCnnString As String = BuildSQLConnectionString_SERVER()

        Dim pCnn As New OleDb.OleDbConnection
        Try
            pCnn.ConnectionString = pSQlCnnString
            pCnn.Open()
            Dim pCmd As New OleDb.OleDbCommand(pSQl, pCnn)
            pCmd.ExecuteNonQuery()
            pCmd.Dispose()
            pCnn.Close()

        Catch ex As Exception
            X_Error = ex.Message()
        Finally
            pCnn.Dispose()
        End Try

    End Function

	''' <summary>
	''' Uses its own connection built from BuildSQLConnectionString and disposes it after the Try,
	''' whether or not the statement succeeded.
	''' </summary>
	Public Function ExecuteSQL_BACKUP(ByVal pSQl As String, ByRef X_Error As String) As Integer
		X_Error = ""
		Dim pSQlCnn As New OleDb.OleDbConnection(BuildSQLConnectionString)
		Dim pOleDBCmd As OleDb.OleDbCommand
		Try
			pSQlCnn.Open()

			pOleDBCmd = New OleDb.OleDbCommand(pSQl, pSQlCnn)
			pOleDBCmd.ExecuteNonQuery()
			pOleDBCmd.Dispose()

		Catch ex As Exception
			X_Error = ex.Message()
		End Try
		pSQlCnn.Dispose()

	End Function

	''' <summary>
	''' Each character becomes its Asc code padded to three digits. For example, "Hi" gives 72 and
	''' 105, so the result is "072105". The loop count comes from the trimmed length, while Mid
	''' reads the untrimmed string, so leading spaces are encoded and trailing characters are
	''' dropped.
	''' </summary>
	Public Function Encryption_Xml(ByVal X_Xml As String) As String
		Dim i As Long
		Dim pNew As String = ""
		Dim pNoOf As Long

		Encryption_Xml = ""
		pNoOf = X_Xml.Trim.Length
		For i = 1 To pNoOf

			pNew = "00" & Asc(Mid(X_Xml, i, 1))

			' Prefixing "00" and then keeping the last three characters pads the code: "00" & 65
			' gives "0065", which becomes "065".
			pNew = Right(pNew, 3)

			Encryption_Xml += pNew

		Next
	End Function

	Public Function Decryption_Xml(ByVal X_Xml As String) As String

		Dim i As Long
		Dim pNew As String = ""
		Dim pNoOf As Long

		Decryption_Xml = ""
		pNoOf = X_Xml.Trim.Length
		' Reads fixed three-digit groups. For example, "072105" gives Chr(72) and Chr(105), which
		' is "Hi". If the length is not a multiple of 3, the last Mid returns a shorter group:
		' "07210" ends with "10", which becomes Chr(10).
		For i = 1 To pNoOf Step 3

			pNew = Chr(CInt(Mid(X_Xml, i, 3)))

			Decryption_Xml += pNew

		Next

	End Function

End Module
