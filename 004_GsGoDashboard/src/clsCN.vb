#Region "Imports"
Imports System.Data.Odbc
Imports System.IO
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Text
#End Region

Friend Class clsCN

#Region "Global Variables"
    Dim da As OdbcDataAdapter
    Public g_LastErrorMsg As String
	Friend g_EncKey As String = "<ENCRYPTION_KEY>"
    Dim db As OleDbDataAdapter
	Dim mvarPassword As String = ""
#End Region

#Region "Encryption"
	Friend Function Encrypt(ByVal strText As String, ByVal strEncrKey As String) As String
		Dim byKey() As Byte = {}
		Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}

		Try
			byKey = System.Text.Encoding.UTF8.GetBytes(Left(strEncrKey, 8))

			Dim des As New DESCryptoServiceProvider()
			Dim inputByteArray() As Byte = Encoding.UTF8.GetBytes(strText)
			Dim ms As New MemoryStream()
			Dim cs As New CryptoStream(ms, des.CreateEncryptor(byKey, IV), CryptoStreamMode.Write)
			cs.Write(inputByteArray, 0, inputByteArray.Length)
			cs.FlushFinalBlock()
			Return Convert.ToBase64String(ms.ToArray())
		Catch ex As Exception
			Return ex.Message
		End Try
	End Function
	Friend Function Decrypt(ByVal strText As String, ByVal sDecrKey As String) As String
		Dim byKey() As Byte = {}
		Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
		Dim inputByteArray(strText.Length) As Byte

		Try
			byKey = System.Text.Encoding.UTF8.GetBytes(Left(sDecrKey, 8))

			Dim des As New DESCryptoServiceProvider()
			inputByteArray = Convert.FromBase64String(strText)
			Dim ms As New MemoryStream()
			Dim cs As New CryptoStream(ms, des.CreateDecryptor(byKey, IV), CryptoStreamMode.Write)
			cs.Write(inputByteArray, 0, inputByteArray.Length)
			cs.FlushFinalBlock()
			Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8
			Return encoding.GetString(ms.ToArray())
		Catch ex As Exception
			Return ex.Message
		End Try
	End Function

#End Region

	Public Function modGetOdbcDataSet(ByVal Database As String, ByVal argSQL As String, ByVal argTablename As String, ByVal argPWD As String) As DataSet
		Try
			Dim ConnString As String = ""
			mvarPassword = argPWD
			ConnString = GetConnectionString(Database)
			Dim ds As DataSet = New DataSet()


			If Database.ToUpper.EndsWith(".GSE") Then
				db = New OleDbDataAdapter()
				db.SelectCommand = New OleDbCommand(argSQL, New OleDbConnection((ConnString)))
				db.Fill(ds, argTablename)
			ElseIf Database.ToUpper.EndsWith(".AVA") Then
				db = New OleDbDataAdapter()
				db.SelectCommand = New OleDbCommand(argSQL, New OleDbConnection((ConnString)))
				db.Fill(ds, argTablename)

			ElseIf Database.ToUpper.EndsWith(".DBF") Then
				db = New OleDbDataAdapter()
				db.SelectCommand = New OleDbCommand(argSQL, New OleDbConnection((ConnString)))
				db.Fill(ds, argTablename)
			ElseIf Database.ToUpper.EndsWith(".CSV") Then
				db = New OleDbDataAdapter()
				db.SelectCommand = New OleDbCommand(argSQL, New OleDbConnection((ConnString)))
				db.Fill(ds, argTablename)
			Else
				da = New OdbcDataAdapter()
				da.SelectCommand = New OdbcCommand(argSQL, New OdbcConnection((ConnString)))
				da.Fill(ds, argTablename)
			End If

			If ds Is Nothing Then
				g_LastErrorMsg = "modGetOdbcDataSet Failed"
			Else
				g_LastErrorMsg = "modGetOdbcDataSet Success"
			End If
			Return ds

		Catch ex As Exception
			g_LastErrorMsg = ex.Message
			If Not (ex.InnerException Is Nothing) Then
				g_LastErrorMsg = g_LastErrorMsg & "--->" & ex.InnerException.Message
			End If
			Return Nothing
		End Try

	End Function

	Public Function modGetOdbcCNSchema(ByVal Database As String, ByVal argPWD As String, Optional ByVal getViews As Boolean = False) As DataTable
		Try
			Dim ConnString As String = ""
			mvarPassword = argPWD
			ConnString = GetConnectionString(Database)
			Dim schemaRestrictions(3) As String
			Dim dt As DataTable

			If Database.ToUpper.EndsWith(".GSE") Then
				Using myConnection As New OleDbConnection(ConnString)
				myConnection.Open()
				If getViews = True Then
					dt = myConnection.GetSchema("Views")
				Else
					dt = myConnection.GetSchema("Tables")
				End If
				End Using


			ElseIf Database.ToUpper.EndsWith(".AVA") Then
				Using myConnection As New OleDbConnection(ConnString)
				myConnection.Open()

				If getViews = True Then
					dt = myConnection.GetSchema("Views")
				Else
					dt = myConnection.GetSchema("Tables")
				End If
				End Using

			ElseIf Database.ToUpper.EndsWith(".DBF") Then
				Using myConnection As New OleDbConnection(ConnString)
				myConnection.Open()

				If getViews = True Then
					dt = myConnection.GetSchema("Views")
				Else
					dt = myConnection.GetSchema("Tables")
				End If
				End Using

			Else
				Using myConnection1 As New OdbcConnection(ConnString)
				myConnection1.Open()
				If getViews = True Then
					dt = myConnection1.GetSchema("Views")
				Else
					dt = myConnection1.GetSchema("Tables")
				End If
				End Using

			End If

			If dt Is Nothing Then
				g_LastErrorMsg = "modGetOdbcDataSet Failed"
			Else
				g_LastErrorMsg = "modGetOdbcDataSet Success"
			End If
			Return dt

		Catch ex As Exception
			g_LastErrorMsg = ex.Message
			If Not (ex.InnerException Is Nothing) Then
				g_LastErrorMsg = g_LastErrorMsg & "--->" & ex.InnerException.Message
			End If
			Return Nothing
		End Try

	End Function

	Public Function modGetOdbcDataSetSchema(ByVal Database As String, ByVal argSQL As String, ByVal argTablename As String, ByVal argPWD As String) As DataSet
		Try
			Dim ConnString As String = ""
			mvarPassword = argPWD
			ConnString = GetConnectionString(Database)
			Dim ds As DataSet = New DataSet

			If Database.ToUpper.EndsWith(".GSE") Then
				db = New OleDbDataAdapter()
				db.SelectCommand = New OleDbCommand(argSQL, New OleDbConnection((ConnString)))
				db.FillSchema(ds, SchemaType.Source, "Schema")
			ElseIf Database.ToUpper.EndsWith(".AVA") Then
				db = New OleDbDataAdapter()
				db.SelectCommand = New OleDbCommand(argSQL, New OleDbConnection((ConnString)))
				db.FillSchema(ds, SchemaType.Source, "Schema")


			ElseIf Database.ToUpper.EndsWith(".DBF") Then
				db = New OleDbDataAdapter()
				db.SelectCommand = New OleDbCommand(argSQL, New OleDbConnection((ConnString)))
				db.FillSchema(ds, SchemaType.Source, "Schema")
			Else
				da = New OdbcDataAdapter()
				da.SelectCommand = New OdbcCommand(argSQL, New OdbcConnection((ConnString)))
				da.FillSchema(ds, SchemaType.Source, "Schema")
			End If

			If ds Is Nothing Then
				g_LastErrorMsg = "modGetOdbcDataSet Failed"
			Else
				g_LastErrorMsg = "modGetOdbcDataSet Success"
			End If
			Return ds
		Catch ex As Exception
			g_LastErrorMsg = ex.Message
			If Not (ex.InnerException Is Nothing) Then
				g_LastErrorMsg = g_LastErrorMsg & "--->" & ex.InnerException.Message
			End If
			Return Nothing
		End Try
	End Function

	Friend Function GetConnectionString(ByVal Database As String) As String

		Try
			Dim Filename As String = ""
			Dim Path As String = ""
			Dim ConnString As String = ""
			Dim ConnString1 As String = ""
			Dim strServerName As String = ""
			Dim strUserName As String = ""

			strServerName = g_ServerName

			If Database.ToLower.StartsWith("mobile:") = True Then
				Dim parts As String()
				parts = Database.Split(":"c)

				GetFileName(g_RootWebIDPath.TrimEnd("\"c), Filename, Path)
				Path &= "GISDatabases"
				modDashboard.CreateFolder(Path)
				Path &= ("\" + parts(1))


				ConnString = "Driver={SQL Server Native Client 11.0};" &
				"Server=(LocalDB)\v11.0;AttachDbFilename=" & Path & ";" &
				"Integrated Security=True"
			ElseIf Database.ToUpper.StartsWith("DSN") = False Then
				GetFileName(Database, Filename, Path)
				If Filename.ToUpper.EndsWith("MDB") Then
					ConnString = "DRIVER={Microsoft Access Driver (*.mdb)};DEFAULTDIR=" & Path & ";DBQ=" & Filename & ";"
					If mvarPassword <> "" Then
						ConnString = ConnString & "pwd=" & mvarPassword & ";"
					End If
				ElseIf Filename.ToUpper.EndsWith("DBF") Then
					ConnString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path.Trim("\"c) & ";Extended Properties=dBase III"
				ElseIf Filename.ToUpper.EndsWith("CSV") Then
					ConnString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path & ";Extended Properties=" & Chr(34) & "Text;HDR=YES;FMT=Delimited" & Chr(34)
				ElseIf Filename.ToUpper.EndsWith("SQLITE") Then
					ConnString = "Data Source=" & Database & ";Version=3;"
				ElseIf Filename.ToUpper.EndsWith("GSS") Then
					ConnString = "DRIVER={Microsoft Access Driver (*.mdb)};DEFAULTDIR=" & Path & ";DBQ=" & Filename & ";"
					If mvarPassword <> "" Then
						ConnString = ConnString & "pwd=" & mvarPassword & ";"
					End If
				ElseIf Filename.ToUpper.EndsWith("GSW") Then
					ConnString = "DRIVER={Microsoft Access Driver (*.mdb)};DEFAULTDIR=" & Path & ";DBQ=" & Filename & ";"
					If mvarPassword <> "" Then
						ConnString = ConnString & "pwd=" & mvarPassword & ";"
					End If

				ElseIf Filename.ToUpper.EndsWith("GSE") Then

					ConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Database & ";Jet OLEDB:Database Password=" & mvarPassword & ";"

				ElseIf Filename.ToUpper.EndsWith("AVA") Then

					ConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Database & ";Jet OLEDB:Database Password=" & mvarPassword & ";"
				ElseIf Filename.ToUpper.EndsWith("XGD") Then

					ConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Database & ";Jet OLEDB:Database Password=" & mvarPassword & ";"
				End If

			Else
				'connstring for sql local databases
				If strServerName.ToLower = "geosyncgolocaldb" Then
					Path = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\IxtaVik\GeoSyncGoDesktop\LocalDB"
					Filename = g_WebID
					Filename = Path & "\" & Filename & "L.mdf"

					ConnString = "Driver={SQL Server Native Client 11.0};" &
					 "Server=(LocalDB)\v11.0;AttachDbFilename=" & Filename & ";" &
					 "Integrated Security=True"

				ElseIf strServerName.ToLower = "geosyncgolocal" Then
					Path = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\IxtaVik\GeoSyncGoDesktop\LocalDB"
					Filename = g_WebID
					Filename = Filename & "L.mdb"

					ConnString = "DRIVER={Microsoft Access Driver (*.mdb)};DEFAULTDIR=" & Path & ";DBQ=" & Filename & ";"

				ElseIf strServerName.ToLower = "geosyncgosql" Then
					strUserName = "<ENCRYPTED_USER_NAME>"
					strUserName = Decrypt(strUserName, g_EncKey)

					strServerName = "Driver={SQL Server Native Client 10.0};" +
					"Server=sql.example,6277;" +
					"Database=[WEBID]L;" +
					"Uid=" + strUserName + ";" +
					"Pwd=" + Decrypt("", g_EncKey) + ";" +
					"Encrypt=no;Connection Timeout=60;"

					ConnString = strServerName
					ConnString = ConnString.Replace("[WEBID]", g_WebID)

				Else

					Dim pathPWD As String = "<ENCRYPTED_CLOUD_PASSWORD>"

					pathPWD = Decrypt(pathPWD, g_EncKey)
					If strServerName.ToLower = "geosyncgocloud" Then
						strServerName = "tcp:sqlcloud.example,1433"
						strUserName = "<ENCRYPTED_CLOUD_USER_NAME>"
						strUserName = Decrypt(strUserName, g_EncKey)

						strServerName = "Driver={SQL Server Native Client 10.0};" +
						"Server=" + strServerName + ";" +
						"Database=[WEBID];" +
						"Uid=" + strUserName + ";" +
						"Pwd=" & pathPWD & ";" +
						"Encrypt=yes;Connection Timeout=30;"
					Else
						If g_CWUser = "" Then
							strUserName = "dbuser"
							strServerName = "Driver={SQL Server Native Client 10.0};" +
										 "Server=" + strServerName + ";" +
										 "Database=[WEBID]L;" +
										 "Uid=" + strUserName + ";" +
										 "Pwd=<PASSWORD>;" +
										 "Encrypt=no;Connection Timeout=30;"
						Else
							strUserName = g_CWUser
							strServerName = "Driver={SQL Server Native Client 10.0};" +
									   "Server=" + strServerName + ";" +
									   "Database=[WEBID]L;" +
									   "Uid=" + strUserName + ";" +
									   "Pwd=" + g_CWPwd + ";" +
									   "Encrypt=no;Connection Timeout=30;"
						End If

					End If

					If Database.ToUpper.Contains("GSGOMS4CLOUD") = True Then
						ConnString = strServerName
						ConnString = ConnString.Replace("[WEBID]", g_WebID)

					ElseIf Database.ToUpper.Contains("GSGOWSCLOUD") = True Then
						ConnString = strServerName
						ConnString = ConnString.Replace("[WEBID]", g_WebID)

					ElseIf Database.ToUpper.Contains("GSGOEMCLOUD") = True Then
						ConnString = strServerName
						ConnString = ConnString.Replace("[WEBID]", g_WebID)

					ElseIf Database.ToUpper.Contains("GSGOCMCLOUD") = True Then
						ConnString = strServerName
						If g_IxtaVikType.ToLower = "ma" Then
							ConnString = ConnString.Replace("[WEBID]", "GsGoMA")
						ElseIf g_IxtaVikType.ToLower = "ma2" Then
							ConnString = ConnString.Replace("[WEBID]", "GsGoMA2")
						Else
							ConnString = ConnString.Replace("[WEBID]", g_WebID)
						End If
					ElseIf Database.ToUpper.Contains("GSGOFPCLOUD") = True Then
						ConnString = strServerName
						ConnString = ConnString.Replace("[WEBID]", g_WebID)
					Else
						ConnString = Database
					End If
				End If
			End If

			Return ConnString
		Catch ex As Exception
			Return ""
		End Try
	End Function

	Friend Sub CleanUp()
		Try
			da.Dispose()
			da = Nothing
		Catch ex As Exception

		End Try
		Try
			db.Dispose()
			db = Nothing
		Catch ex As Exception

		End Try
	End Sub
	Public Function modGetOdbcDataReader(ByVal Database As String, ByVal argSQL As String, ByVal argTablename As String, ByVal argPWD As String) As DataTableReader

		Try
			Dim ConnString As String = ""
			Dim odbcAdapter As OdbcDataAdapter
			Dim oleAdapter As OleDbDataAdapter
			Dim reader As DataTableReader = Nothing
			mvarPassword = argPWD
			ConnString = GetConnectionString(Database)
			Dim ds As DataSet = New DataSet

			If Database.ToUpper.EndsWith(".GSE") Then
				oleAdapter = New OleDbDataAdapter()
				oleAdapter.SelectCommand = New OleDbCommand(argSQL, New OleDbConnection((ConnString)))
				oleAdapter.Fill(ds, argTablename)
			ElseIf Database.ToUpper.EndsWith(".SQLITE") Then
			ElseIf Database.ToUpper.EndsWith(".DBF") Then
				oleAdapter = New OleDbDataAdapter()
				oleAdapter.SelectCommand = New OleDbCommand(argSQL, New OleDbConnection((ConnString)))
				oleAdapter.Fill(ds, argTablename)
			ElseIf Database.ToUpper.EndsWith(".AVA") Then
				oleAdapter = New OleDbDataAdapter()
				oleAdapter.SelectCommand = New OleDbCommand(argSQL, New OleDbConnection((ConnString)))
				oleAdapter.Fill(ds, argTablename)
			Else
				odbcAdapter = New OdbcDataAdapter()
				odbcAdapter.SelectCommand = New OdbcCommand(argSQL, New OdbcConnection((ConnString)))
				odbcAdapter.Fill(ds, argTablename)
			End If
			If Not ds Is Nothing Then
				reader = ds.CreateDataReader
			End If
			Return reader

		Catch ex As Exception
			g_LastErrorMsg = ex.Message
			If Not (ex.InnerException Is Nothing) Then
				g_LastErrorMsg = g_LastErrorMsg & "--->" & ex.InnerException.Message
			End If
			Return Nothing
		End Try

	End Function

End Class
