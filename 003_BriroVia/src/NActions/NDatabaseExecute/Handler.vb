' Runs a batch of database actions from one request against an ODBC data source inside a single
' transaction, and returns one result per action. mGetResponse validates the credentials, opens
' the connection held in _connection and hands it to mExecuteActions, which dispatches each action
' to the stored procedure, table-to-server or table-to-client routine. Every SQL command is built
' with "?" placeholders and bracket-quoted identifiers, and parameters are bound by position. Any
' failure rolls back the whole batch, so the request either commits every action or none, and the
' caller gets a FAILED response carrying the exception message.
Imports System.Data.Odbc
Imports BRIGHT_Framework_Lib_Log

Namespace NActions.NDatabaseExecute
Public Class Handler
	Inherits NGeneral.NModels.Handler(Of NModels.Request, NModels.Response)

#Region "Shared Properties"

	''' <summary>
	''' Holds the connection for the request being processed. mConnectToOdbc replaces it on each
	''' call, every action routine reads it, and mGetResponse disposes it when the request finishes.
	''' </summary>
	Private _connection As OdbcConnection

#End Region 'Shared Properties

#Region "Constructor"

	''' <summary>
	''' Registers this handler for the DATABASE_EXECUTE request action through the base constructor.
	''' </summary>
	Public Sub New(iIndex As Index)
		MyBase.New(iIndex, NData.NEnums.ERequestAction.DATABASE_EXECUTE, True)

	End Sub

#End Region 'Constructor

#Region "Base Functions"


	''' <summary>
	'''   Process request.
	''' </summary>
	''' <param name="iRequest">Request object.</param>
	''' <returns>Response object.</returns>
	Protected Overrides Function mGetResponse(iRequest As NGeneral.NModels.Request) As NGeneral.NModels.Response
		Dim vResponse As NModels.Response = Nothing

		' Runs before the Try, so a missing DSN, user name or password is thrown straight to the
		' caller instead of being turned into a FAILED response.
		mValidate(iRequest)

		' Any exception from connecting or executing is logged here and turned into a FAILED
		' response whose detail is the exception message; action failures arrive already wrapped
		' with their action id.
		Try
			mConnectToOdbc(iRequest)

			Dim vBaseActions = mExecuteActions(iRequest)

			vResponse = New NModels.Response(vBaseActions)

		Catch ex As Exception
			Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, ex)
			vResponse = New NModels.Response(NGeneral.NEnums.EResponseState.FAILED,
																			 "FAILED",
																			 ex.Message)
		Finally
			' Disposal in Finally closes the connection on both success and failure; the null
			' check covers a failure before the connection object was created.
			_connection?.Dispose()
		End Try

		Return vResponse
	End Function

	''' <summary>
	''' Checks the three connection fields through the base class's mValidateRequired, one selector
	''' per field.
	''' </summary>
	Private Sub mValidate(iRequest As NModels.Request)
		mValidateRequired(iRequest, Function(q) q.pOdbcName)
		mValidateRequired(iRequest, Function(q) q.pUserName)
		mValidateRequired(iRequest, Function(q) q.pUserPassword)

	End Sub

	''' <summary>
	''' Builds a DSN-based connection string with the Uid and Pwd keywords and opens the connection;
	''' a bad DSN or bad credentials fail at Open.
	''' </summary>
	Private Sub mConnectToOdbc(iRequest As NModels.Request)
		_connection = New OdbcConnection()

		' The builder quotes the values as needed, so special characters in the name, user or
		' password do not alter the structure of the connection string.
		Dim vConnectionStringBuilder = New OdbcConnectionStringBuilder()
		vConnectionStringBuilder.Dsn = iRequest.pOdbcName
		vConnectionStringBuilder("Uid") = iRequest.pUserName
		vConnectionStringBuilder("Pwd") = iRequest.pUserPassword

		_connection.ConnectionString = vConnectionStringBuilder.ConnectionString

		_connection.Open()

	End Sub

	''' <summary>
	''' Executes the request's actions in order inside one transaction and collects their results.
	''' Actions whose type matches no case produce no result and are skipped without error, so the
	''' returned array can be shorter than the request's action list.
	''' </summary>
	Private Function mExecuteActions(iRequest As NModels.Request) As NModels.NResponse.BaseAction()
		Dim vResponseActions = New List(Of NModels.NResponse.BaseAction)
		Dim vOdbcTransaction As OdbcTransaction = Nothing

		Try
			' The transaction begins before the null check, so even a request without actions goes
			' through the rollback path.
			vOdbcTransaction = _connection.BeginTransaction()

			If (iRequest.pActions Is Nothing) Then
				Throw New Exception("No action set for the request.")
			End If

			For Each vRequestAction In iRequest.pActions
				Dim vResponseAction As NModels.NResponse.BaseAction = Nothing

				' Each action is passed to the routine for its type together with the shared
				' transaction, so all commands run in the same unit of work.
				Select Case vRequestAction.pActionType
					Case NEnums.EActionType.STORED_PROCEDURE
						vResponseAction = mExecuteStoredProcedure(vRequestAction, vOdbcTransaction)
					Case NEnums.EActionType.TABLE_TO_SERVER
						vResponseAction = mExecuteTableToServer(vRequestAction, vOdbcTransaction)
					Case NEnums.EActionType.TABLE_TO_CLIENT
						vResponseAction = mExecuteTableToClient(vRequestAction, vOdbcTransaction)
				End Select

				If (vResponseAction IsNot Nothing) Then
					vResponseActions.Add(vResponseAction)

				End If
			Next

			' Commit happens only after every action succeeded; the first failing action stops the
			' loop.
			vOdbcTransaction.Commit()

		Catch ex As Exception
			Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, ex)
			' Rollback undoes every earlier action in the batch, and the exception is rethrown so
			' mGetResponse can report it.
			vOdbcTransaction?.Rollback()

			Throw ex
		Finally
			vOdbcTransaction?.Dispose()
		End Try

		Return vResponseActions.ToArray
	End Function

#End Region 'Base Functions

#Region "Execute Actions"

	''' <summary>
	''' Calls a stored procedure through the ODBC call escape and returns the values of every
	''' non-input argument. The return value always takes the first placeholder, and the remaining
	''' placeholders follow the order of the non-RESULT arguments.
	''' </summary>
	Private Function mExecuteStoredProcedure(iActionStoredProcedure As NModels.NRequest.ActionStoredProcedure, iOdbcTransaction As OdbcTransaction) As NModels.NResponse.BaseAction
		Dim vAction = New NModels.NResponse.ActionStoredProcedure
		Dim vQueryStoredProcedure As String = Nothing

		Try
			vAction.pActionId = iActionStoredProcedure.pActionId

			vQueryStoredProcedure = Nothing

			' Example: arguments A (IN), B (OUT) and R (RESULT) for "dbo.Proc" give "{? = call
			' [dbo].[Proc] (?,?)}"; R is excluded from the argument list because it binds to the
			' leading "?".
			Dim vQueryText As String = "{"
			vQueryText += String.Format("? = call {0} ({1})",
																 mQuoteMultiPartName(iActionStoredProcedure.pStoredProcedureName),
																 String.Join(",", (From q In iActionStoredProcedure.pArguments
																									Where q.pDirection <> NEnums.EStoredProcedureArgumentDirection.RESULT
																									Select "?").ToArray))
			vQueryText += "}"

			vQueryStoredProcedure = vQueryText

			Using vOdbcCommand = New OdbcCommand(vQueryText, _connection, iOdbcTransaction)
				' Without a RESULT argument the return value is still bound, as an integer named
				' RETURN_VALUE, because the call text always starts with "? =".
				Dim vResultName As String = "RETURN_VALUE"
				Dim vResultType As OdbcType = OdbcType.Int
				' If several arguments are marked RESULT, only the first one names and types the
				' return value.
				If (iActionStoredProcedure.pArguments.Any(Function(q) q.pDirection = NEnums.EStoredProcedureArgumentDirection.RESULT)) Then
					Dim vResult = (From q In iActionStoredProcedure.pArguments
												 Where q.pDirection = NEnums.EStoredProcedureArgumentDirection.RESULT
												 Select q).FirstOrDefault

					vResultName = vResult.pName
					vResultType = vResult.pType

				End If
				' Must be added before the other arguments, since ODBC binds parameters by
				' position and the return placeholder comes first.
				vOdbcCommand.Parameters.Add("@" & vResultName, vResultType).Direction = ParameterDirection.ReturnValue

				' Parameters are added in argument order, which matches the "?" list built in the
				' call text.
				For Each vItem In (From q In iActionStoredProcedure.pArguments
													 Where q.pDirection <> NEnums.EStoredProcedureArgumentDirection.RESULT)

					Dim vP = vOdbcCommand.Parameters.Add("@" & vItem.pName, vItem.pType, vItem.pSize)

					' A null argument value is sent as DBNull so that the driver passes SQL NULL.
					If (vItem.pValue Is Nothing) Then
						vP.Value = DBNull.Value

					Else
						vP.Value = vItem.pValue
					End If

					Select Case vItem.pDirection
						Case NEnums.EStoredProcedureArgumentDirection.IN
							vP.Direction = ParameterDirection.Input
						Case NEnums.EStoredProcedureArgumentDirection.OUT
							vP.Direction = ParameterDirection.Output
						Case NEnums.EStoredProcedureArgumentDirection.IN_OUT
							vP.Direction = ParameterDirection.InputOutput

					End Select
				Next

				' The text kept here is what the catch block logs if execution fails.
				vQueryStoredProcedure = vOdbcCommand.GetPreparedSql

				' The reader is closed at once because output and return values become readable
				' only after it is closed; any rows the procedure returns are discarded.
				vOdbcCommand.ExecuteReader().Close()

				Dim vStoredProcedureArguments As List(Of NModels.NResponse.ActionStoredProcedureArgument) = New List(Of NModels.NResponse.ActionStoredProcedureArgument)
				' Reads back every argument that is not IN (OUT, IN_OUT and RESULT), looked up by
				' the same "@" name it was added under, so the RESULT argument's name matches the
				' return parameter.
				For Each vArgument In (From q In iActionStoredProcedure.pArguments
															 Where q.pDirection <> NEnums.EStoredProcedureArgumentDirection.IN)

					Dim vNewArg = New NModels.NResponse.ActionStoredProcedureArgument
					vNewArg.pName = vArgument.pName

					Dim vValue = vOdbcCommand.Parameters("@" & vArgument.pName).Value

					' DBNull coming back from the driver is turned into Nothing for the response.
					If (vValue Is DBNull.Value) Then
						vValue = Nothing
					End If

					vNewArg.pValue = vValue

					vStoredProcedureArguments.Add(vNewArg)
				Next

				vAction.pArguments = vStoredProcedureArguments.ToArray()
			End Using

		Catch ex As Exception
			Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, String.Format("Failed 'mExecuteStoredProcedure' with query '{0}'. Exception: {1}",
																																								 vQueryStoredProcedure,
																																								 ex.ToString))

			' Wraps the failure with the procedure name and action id and keeps the original as
			' the inner exception.
			Throw New Exception(String.Format("Failed to execute StoredProcedure {0}, ActionId {1}, Message {2}",
																				iActionStoredProcedure.pStoredProcedureName,
																				iActionStoredProcedure.pActionId,
																				ex.Message),
													ex)
		End Try

		Return vAction
	End Function

	''' <summary>
	''' Writes rows to a table according to the request flags. The optional full-table delete runs
	''' first. With pDeleteRowsYN set, rows are deleted by their unique columns and nothing is
	''' inserted. Otherwise rows are updated by their unique columns when any are given, and the
	''' rest are inserted.
	''' </summary>
	Private Function mExecuteTableToServer(iActionTableToServer As NModels.NRequest.ActionTableToServer, iOdbcTransaction As OdbcTransaction) As NModels.NResponse.BaseAction
		Dim vAction = New NModels.NResponse.ActionTableToServer
		Dim vQuery As String = Nothing

		Try
			Dim vNumberOfRowsUpdated = 0
			Dim vNumberOfRowsInserted = 0

			vAction.pActionId = iActionTableToServer.pActionId

			Dim vRows() As NModels.TableRow = iActionTableToServer.pRows
			' Clears the entire table before the row operations, so those operations run against
			' an empty table.
			If (iActionTableToServer.pDeleteBeforeAddYN = True) Then
				mDeleteTable(iActionTableToServer.pTableName, iOdbcTransaction)
			End If

			' When pDeleteRowsYN is set but no unique columns are given, nothing is deleted here,
			' and the insert branch below is skipped as well, so the action changes no rows.
			If (iActionTableToServer.pDeleteRowsYN = True AndAlso
					iActionTableToServer.pUniqueColumns IsNot Nothing AndAlso
					iActionTableToServer.pUniqueColumns.Length > 0) Then

				' The count of deleted rows is reported as pNumberOfRecordsChanged.
				vNumberOfRowsUpdated = mDeleteExistingData(iActionTableToServer.pTableName,
																									 iActionTableToServer.pColumns,
																									 iActionTableToServer.pUniqueColumns,
																									 vRows,
																									 iOdbcTransaction)
			End If

			' Insert and update run only when rows exist and row deletion is not requested.
			If (vRows IsNot Nothing AndAlso
					vRows.Length > 0 AndAlso
					iActionTableToServer.pDeleteRowsYN = False) Then

				If (iActionTableToServer.pUniqueColumns IsNot Nothing AndAlso
						iActionTableToServer.pUniqueColumns.Length > 0) Then

					' mUpdateExistingData replaces vRows through its ByRef parameter with the rows
					' that matched nothing. Example: of 5 rows, 3 match existing keys and are
					' updated, and only the other 2 go on to mInsertData.
					vNumberOfRowsUpdated = mUpdateExistingData(iActionTableToServer.pTableName,
																										 iActionTableToServer.pColumns,
																										 iActionTableToServer.pUniqueColumns,
																										 vRows,
																										 iOdbcTransaction)
				End If

				vNumberOfRowsInserted = mInsertData(iActionTableToServer.pTableName,
																						iActionTableToServer.pColumns,
																						vRows,
																						iOdbcTransaction)

			End If

			' Inserted counts rows written by mInsertData; changed counts either updated rows or
			' rows deleted by key, depending on the branch taken.
			vAction.pNumberOfRecordsAdded = vNumberOfRowsInserted
			vAction.pNumberOfRecordsChanged = vNumberOfRowsUpdated

		Catch ex As Exception
			' vQuery is never assigned in this routine, so the SQL text of a failure appears in
			' the helper's own log entry rather than here.
			Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, String.Format("Failed 'mExecuteTableToServer' with query '{0}'. Exception: {1}",
																																																		vQuery,
																																																		ex.ToString))

			Throw New Exception(String.Format("Failed to execute TableToServer {0}, ActionId {1}, Message {2}",
																				iActionTableToServer.pTableName,
																				iActionTableToServer.pActionId,
																				ex.Message),
													ex)
		End Try

		Return vAction
	End Function

	''' <summary>
	''' Deletes every row of the table in one statement and returns the driver's affected-row count.
	''' </summary>
	Private Function mDeleteTable(iTableName As String,
																iOdbcTransaction As OdbcTransaction) As Integer

		Dim vNumberOfRecordsDeleted As Integer = 0
		Dim vQuery As String = Nothing

		Try
			Dim vQueryText As String = String.Format("DELETE FROM {0}",
																								mQuoteName(iTableName))

			vQuery = vQueryText

			Using vOdbcCommand = New OdbcCommand(vQueryText, _connection, iOdbcTransaction)
				vOdbcCommand.Prepare()
				vQuery = vOdbcCommand.GetPreparedSql

				vNumberOfRecordsDeleted += vOdbcCommand.ExecuteNonQuery()
			End Using

		Catch ex As Exception
			Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, String.Format("Failed 'mDeleteTable' with query '{0}'. Exception: {1}",
																																							 vQuery,
																																							 ex.ToString))
			Throw ex
		End Try

		Return vNumberOfRecordsDeleted
	End Function

	''' <summary>
	''' Deletes one record per incoming row, matching on the unique columns only; the other column
	''' values in the row are ignored. It returns how many rows deleted exactly one record.
	''' </summary>
	Private Function mDeleteExistingData(iTableName As String,
																			 iColumns() As NModels.NRequest.TableColumn,
																			 iUniqueColumns() As NModels.NRequest.TableColumn,
																			 ByRef iRows() As NModels.TableRow,
																			 iOdbcTransaction As OdbcTransaction) As Integer

		Dim vNumberOfRecords As Integer = 0
		Dim vQuery As String = Nothing

		Try
			'DELETE BOOKING WHERE ID = ?
			Dim vUniqueColumnNames() = (From q In iUniqueColumns Select q.pName).ToArray

			Dim vUpdateColumns() = (From q In iColumns Where Not vUniqueColumnNames.Contains(q.pName)).ToArray

			' Example: unique columns ID and CODE give "DELETE [T] WHERE [ID] = ? AND [CODE] = ?",
			' with the AND terms joined across lines.
			Dim vQueryText As String = String.Format("DELETE {0} WHERE {1}",
																								mQuoteName(iTableName),
																								String.Join(" AND " & vbNewLine,
																														(From q In iUniqueColumns
																														 Select mQuoteName(q.pName) & " = ?").ToArray))
			vQuery = vQueryText

			Using vOdbcCommand = New OdbcCommand(vQueryText, _connection, iOdbcTransaction)
				vOdbcCommand.Prepare()

				' One parameter per unique column is built once and reused for every row; a
				' duplicate unique column name makes Dictionary.Add throw.
				Dim vOdbcParameters = New Dictionary(Of String, OdbcParameter)
				For Each vColumn In iUniqueColumns
					vOdbcParameters.Add(vColumn.pName,
															New OdbcParameter(vColumn.pName,
																								vColumn.pType,
																								vColumn.pSize))
				Next

				' A row whose key matches nothing deletes zero records; it is neither counted nor
				' reported as an error.
				For Each vRow In iRows
					' Clearing the collection lets the same parameter objects be re-added with
					' this row's values without piling up entries across rows.
					vOdbcCommand.Parameters.Clear()

					For Each vOdbcParameter In vOdbcParameters

						Dim vColumnName As String = vOdbcParameter.Key
						' Finds the row's cell by column name; the first matching cell wins, and a
						' missing cell or null value binds as DBNull.
						Dim vValue As Object = (From q In vRow.pTableCells
																		Where q.Name = vColumnName
																		Select q.Value).FirstOrDefault
						If (vValue Is Nothing) Then
							vValue = DBNull.Value
						End If

						vOdbcParameter.Value.Value = vValue

						vOdbcCommand.Parameters.Add(vOdbcParameter.Value)
					Next

					vQuery = vOdbcCommand.GetPreparedSql

					Dim vNumberOfRecordsUpdated As Integer = vOdbcCommand.ExecuteNonQuery()
					If (vNumberOfRecordsUpdated = 1) Then
						vNumberOfRecords = vNumberOfRecords + 1

					End If

					' More than one deleted record means the key is not unique; the exception
					' aborts the batch, and the transaction rollback restores the records.
					If (vNumberOfRecordsUpdated > 1) Then
						Throw New Exception("Record not unique")

					End If
				Next
			End Using

		Catch ex As Exception
			Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, String.Format("Failed 'mDeleteExistingData' with query '{0}'. Exception: {1}",
																																								vQuery,
																																								ex.ToString))

			Throw ex
		End Try

		Return vNumberOfRecords
	End Function

	''' <summary>
	''' Updates the non-key columns of each row, matched by the unique columns. It counts rows that
	''' changed exactly one record and hands back, through iRows, the rows that matched nothing so
	''' the caller can insert them.
	''' </summary>
	Private Function mUpdateExistingData(iTableName As String,
																			 iColumns() As NModels.NRequest.TableColumn,
																			 iUniqueColumns() As NModels.NRequest.TableColumn,
																			 ByRef iRows() As NModels.TableRow,
																			 iOdbcTransaction As OdbcTransaction) As Integer

		Dim vNumberOfRecords As Integer = 0
		Dim vQuery As String = Nothing

		Try
			' Collects rows whose key found no record; these become the new contents of iRows at
			' the end.
			Dim vRowsNotUpdated As List(Of NModels.TableRow) = New List(Of NModels.TableRow)

			'UPDATE BOOKING SET 'COLUMN1 = ?,'COLUMN2 = ? WHERE ID = ?
			Dim vUniqueColumnNames() = (From q In iUniqueColumns Select q.pName).ToArray

			Dim vUpdateColumns() = (From q In iColumns Where Not vUniqueColumnNames.Contains(q.pName)).ToArray

			' Example: columns ID, NAME and QTY with unique column ID give "UPDATE [T] SET [NAME]
			' = ?,[QTY] = ? WHERE [ID] = ?".
			Dim vQueryText As String = String.Format("UPDATE {0} SET {1} WHERE {2}",
																								mQuoteName(iTableName),
																								String.Join(",",
																														(From q In vUpdateColumns
																														 Select mQuoteName(q.pName) & " = ?").ToArray),
																								String.Join(" AND " & vbNewLine,
																														(From q In iUniqueColumns
																														 Select mQuoteName(q.pName) & " = ?").ToArray))

			vQuery = vQueryText

			Using vOdbcCommand = New OdbcCommand(vQueryText, _connection, iOdbcTransaction)
				vOdbcCommand.Prepare()

				'Read Columns
				Dim vOdbcParameters = New Dictionary(Of String, OdbcParameter)
				' Update columns are added before unique columns so that the dictionary's
				' enumeration order matches the placeholder order of SET followed by WHERE. Unique
				' columns are excluded from the update set, so the two loops cannot add the same
				' name twice.
				For Each vColumn In vUpdateColumns
					vOdbcParameters.Add(vColumn.pName,
															New OdbcParameter(vColumn.pName,
																								vColumn.pType,
																								vColumn.pSize))
				Next

				For Each vColumn In iUniqueColumns
					vOdbcParameters.Add(vColumn.pName,
															New OdbcParameter(vColumn.pName,
																								vColumn.pType,
																								vColumn.pSize))
				Next

				For Each vRow In iRows
					vOdbcCommand.Parameters.Clear()

					' Bound values come from the row's cells by column name; a missing or null
					' cell binds as DBNull, which sets that column to NULL.
					For Each vOdbcParameter In vOdbcParameters

						Dim vColumnName As String = vOdbcParameter.Key
						Dim vValue As Object = (From q In vRow.pTableCells
																		Where q.Name = vColumnName
																		Select q.Value).FirstOrDefault
						If (vValue Is Nothing) Then
							vValue = DBNull.Value
						End If

						vOdbcParameter.Value.Value = vValue

						vOdbcCommand.Parameters.Add(vOdbcParameter.Value)
					Next

					vQuery = vOdbcCommand.GetPreparedSql

					Dim vNumberOfRecordsUpdated As Integer = vOdbcCommand.ExecuteNonQuery()
					If (vNumberOfRecordsUpdated = 1) Then
						vNumberOfRecords = vNumberOfRecords + 1

					End If

					' Zero affected records marks the row for insertion by the caller.
					If (vNumberOfRecordsUpdated = 0) Then
						vRowsNotUpdated.Add(vRow)

					End If

					If (vNumberOfRecordsUpdated > 1) Then
						Throw New Exception("Record not unique")

					End If
				Next
			End Using

			' iRows is replaced only when every row succeeded; on an exception the caller's array
			' is left as it was.
			iRows = vRowsNotUpdated.ToArray
		Catch ex As Exception
			Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, String.Format("Failed 'mUpdateExistingData' with query '{0}'. Exception: {1}",
																																							 vQuery,
																																							 ex.ToString))

			Throw ex
		End Try

		Return vNumberOfRecords
	End Function

	''' <summary>
	''' Inserts each row with one prepared INSERT covering every listed column, and returns the sum
	''' of the driver's affected-row counts.
	''' </summary>
	Private Function mInsertData(iTableName As String,
															 iColumns() As NModels.NRequest.TableColumn,
															 iRows() As NModels.TableRow,
															 iOdbcTransaction As OdbcTransaction) As Integer

		Dim vNumberOfRecords As Integer = 0
		Dim vQuery As String = Nothing

		Try
			' Example: columns ID and NAME give "INSERT INTO [T] ([ID],[NAME]) VALUES (?,?)", with
			' one placeholder per column in the same order.
			Dim vQueryText As String = String.Format("INSERT INTO {0} ({1}) VALUES ({2})",
																								mQuoteName(iTableName),
																								String.Join(",",
																														(From q In iColumns
																														 Select mQuoteName(q.pName)).ToArray),
																								String.Join(",",
																														(From q In iColumns
																														 Select "?").ToArray))
			vQuery = vQueryText

			Using vOdbcCommand = New OdbcCommand(vQueryText, _connection, iOdbcTransaction)
				vOdbcCommand.Prepare()

				Dim vOdbcParameters = New Dictionary(Of String, OdbcParameter)
				For Each vColumn In iColumns
					' A column without a name throws before any row is inserted, since it could
					' not be matched to a cell or used as a dictionary key.
					If (vColumn.pName Is Nothing) Then
						Throw New Exception("Column set with no name")
					End If

					' A duplicate column name makes Dictionary.Add throw, so each column name must
					' appear once.
					vOdbcParameters.Add(vColumn.pName,
															New OdbcParameter(vColumn.pName,
																								vColumn.pType,
																								vColumn.pSize))
				Next

				For Each vRow In iRows
					vOdbcCommand.Parameters.Clear()

					For Each vOdbcParameter In vOdbcParameters

						Dim vColumnName As String = vOdbcParameter.Key
						Dim vValue As Object = (From q In vRow.pTableCells
																		Where q.Name = vColumnName
																		Select q.Value).FirstOrDefault
						If (vValue Is Nothing) Then
							vValue = DBNull.Value
						End If

						vOdbcParameter.Value.Value = vValue

						vOdbcCommand.Parameters.Add(vOdbcParameter.Value)
					Next

					vQuery = vOdbcCommand.GetPreparedSql

					' Every row is inserted; a column with no cell in the row receives NULL rather
					' than being left out of the statement.
					vNumberOfRecords += vOdbcCommand.ExecuteNonQuery()
				Next
			End Using

		Catch ex As Exception
			Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, String.Format("Failed 'mInsertData' with query '{0}'. Exception: {1}",
																																								 vQuery,
																																								 ex.ToString))
			Throw ex
		End Try

		Return vNumberOfRecords
	End Function

	''' <summary>
	''' Reads the requested columns from a table, optionally filtered by equality conditions and
	''' capped at pMaxNumberOfRecords, into rows whose cells are named after the requested columns.
	''' When a cap is given, a second COUNT query reports the total number of matching records in
	''' pTotalNumberOfRecords.
	''' </summary>
	Private Function mExecuteTableToClient(iActionTableToClient As NModels.NRequest.ActionTableToClient, iOdbcTransaction As OdbcTransaction) As NModels.NResponse.BaseAction
		Dim vAction = New NModels.NResponse.ActionTableToClient
		Dim vQuery As String = Nothing

		Try
			vAction.pActionId = iActionTableToClient.pActionId

			' Example: conditions STATUS equal to 1 and DELETED equal to Nothing give "WHERE
			' [STATUS] = ? AND [DELETED] IS NULL"; only the first condition takes a parameter.
			Dim vWhereQuery As String = ""
			If (iActionTableToClient.pWhereConditions IsNot Nothing AndAlso
					iActionTableToClient.pWhereConditions.Length > 0) Then

				vWhereQuery = String.Format("WHERE {0}",
																		String.Join(" AND " & vbNewLine,
																								(From q In iActionTableToClient.pWhereConditions
																								 Select mQuoteName(q.pColumn.pName) & " " & mGetWhereConditionCompareType(q)).ToArray))

			End If

			' Example: cap 10, columns ID and NAME, table T give "SELECT TOP 10 [ID],[NAME] FROM
			' [T] WHERE ..."; with no cap the TOP part is empty.
			Dim vQueryText As String = String.Format("SELECT {0} {1} FROM {2} {3}",
																								(If(iActionTableToClient.pMaxNumberOfRecords.HasValue,
																									 "TOP " & CType(iActionTableToClient.pMaxNumberOfRecords.Value, String),
																									 "")),
																								String.Join(",",
																														(From q In iActionTableToClient.pColumns
																														 Select mQuoteName(q.pName)).ToArray),
																								mQuoteName(iActionTableToClient.pTableName),
																								vWhereQuery)
			vQuery = vQueryText

			Using vOdbcCommand = New OdbcCommand(vQueryText, _connection, iOdbcTransaction)
				vOdbcCommand.Prepare()

				' Parameters are added only for conditions with a value, in condition order,
				' matching the "?" placeholders that mGetWhereConditionCompareType emitted;
				' null-valued conditions use IS NULL or IS NOT NULL and take no parameter.
				If (iActionTableToClient.pWhereConditions IsNot Nothing) Then
					For Each vItem In iActionTableToClient.pWhereConditions

						If (vItem.pValue IsNot Nothing) Then

							Dim vNewOdbcParam = New OdbcParameter(vItem.pColumn.pName,
																										vItem.pColumn.pType,
																										vItem.pColumn.pSize)
							vNewOdbcParam.Value = vItem.pValue
							vOdbcCommand.Parameters.Add(vNewOdbcParam)
						End If
					Next
				End If

				Dim vRows = New List(Of NModels.TableRow)
				' The requested column list sets both the reader buffer size and the cell layout,
				' so cells map to columns by position in SELECT order.
				Dim vNumberOfColumns As Integer = iActionTableToClient.pColumns.Length

				vQuery = vOdbcCommand.GetPreparedSql
				Using vReader = vOdbcCommand.ExecuteReader()
					Do While (vReader.Read())
						Dim vRow = New NModels.TableRow

						Dim vReaderValues(vNumberOfColumns - 1) As Object
						' GetValues copies at most as many values as the buffer holds, so this
						' throws only when the result has fewer columns than were requested.
						If (vReader.GetValues(vReaderValues) <> vNumberOfColumns) Then
							Throw New Exception("Number of columns incorrect")
						End If

						vRow.pTableCells = New NModels.TableRow.STableCell(vNumberOfColumns - 1) {}
						Dim vColumnNumber As Integer = 0
						For Each vColumn In iActionTableToClient.pColumns
							vRow.pTableCells(vColumnNumber) = New NModels.TableRow.STableCell
							vRow.pTableCells(vColumnNumber).Name = vColumn.pName
							vRow.pTableCells(vColumnNumber).Value = vReaderValues(vColumnNumber)

							' DBNull from the reader becomes Nothing in the returned cell.
							If (vRow.pTableCells(vColumnNumber).Value Is DBNull.Value) Then
								vRow.pTableCells(vColumnNumber).Value = Nothing

							End If

							vColumnNumber = vColumnNumber + 1
						Next

						vRows.Add(vRow)

						' Stops reading once the cap is reached, in addition to the TOP clause in
						' the query.
						If (iActionTableToClient.pMaxNumberOfRecords.HasValue = True) Then
							If (vRows.Count >= iActionTableToClient.pMaxNumberOfRecords.Value) Then
								Exit Do

							End If
						End If
					Loop
				End Using

				vAction.pRows = vRows.ToArray

				' Without a cap the total equals the number of rows returned, and no count query
				' runs.
				vAction.pNumberOfRecords = vRows.Count
				vAction.pTotalNumberOfRecords = vAction.pNumberOfRecords
			End Using

			' Example: cap 10 and 25 matching records give 10 returned rows, pNumberOfRecords 10
			' and pTotalNumberOfRecords 25. The count query reuses the same WHERE text, so its
			' parameters are bound again in the same order.
			If (iActionTableToClient.pMaxNumberOfRecords.HasValue = True) Then
				Dim vQuery1Text As String = String.Format("SELECT COUNT(*) FROM {0} {1}",
																										mQuoteName(iActionTableToClient.pTableName),
																										vWhereQuery)
				vQuery = vQuery1Text

				Using vOdbcCommand = New OdbcCommand(vQuery1Text, _connection, iOdbcTransaction)
					vOdbcCommand.Prepare()

					If (iActionTableToClient.pWhereConditions IsNot Nothing) Then
						For Each vItem In iActionTableToClient.pWhereConditions
							If (vItem.pValue IsNot Nothing) Then
								Dim vNewOdbcParam = New OdbcParameter(vItem.pColumn.pName,
																											vItem.pColumn.pType,
																											vItem.pColumn.pSize)
								vNewOdbcParam.Value = vItem.pValue
								vOdbcCommand.Parameters.Add(vNewOdbcParam)
							End If
						Next
					End If

					vQuery = vOdbcCommand.GetPreparedSql

					vAction.pTotalNumberOfRecords = vOdbcCommand.ExecuteScalar
				End Using
			End If

		Catch ex As Exception
			Log.mWrite(BRIGHT_Framework_Lib_Log.NEnums.EState.FAILED, String.Format("Failed 'mExecuteTableToClient' with query '{0}'. Exception: {1}",
																																								 vQuery,
																																								 ex.ToString))

			Throw New Exception(String.Format("Failed to execute TableToClient {0}, ActionId {1}, Message {2}",
																				iActionTableToClient.pTableName,
																				iActionTableToClient.pActionId,
																				ex.Message),
													ex)
		End Try

		Return vAction
	End Function

	''' <summary>
	''' Turns one where condition into its comparison text. A null value becomes an IS NULL or IS
	''' NOT NULL test without a placeholder, and any other value becomes a "?" comparison.
	''' </summary>
	Private Function mGetWhereConditionCompareType(iWhereCondition As NModels.NRequest.WhereCondition) As String
		Dim vCompareType As String = ""

		Select Case iWhereCondition.pCompareType
			Case NEnums.EWhereConditionCompareType.IS_EQUAL
				vCompareType = If(iWhereCondition.pValue Is Nothing,
													"IS NULL",
													"= ?")
			Case NEnums.EWhereConditionCompareType.NOT_EQUAL
				vCompareType = If(iWhereCondition.pValue Is Nothing,
													"IS NOT  NULL",
													" <> ?")
			Case Else
				' Any compare type other than equal or not equal aborts the action with
				' NotImplementedException.
				Throw New NotImplementedException
		End Select

		Return vCompareType
	End Function

	''' <summary>
	''' Wraps a name in brackets and doubles any closing bracket, so "a]b" becomes "[a]]b]"; a null
	''' name becomes "[]".
	''' </summary>
	Private Shared Function mQuoteName(iName As String) As String
		Return "[" & If(iName, "").Replace("]", "]]") & "]"
	End Function

	''' <summary>
	''' Quotes each dot-separated part on its own, so "dbo.Proc" becomes "[dbo].[Proc]".
	''' </summary>
	Private Shared Function mQuoteMultiPartName(iName As String) As String
		Return String.Join(".", (From q In If(iName, "").Split("."c)
														 Select mQuoteName(q)).ToArray)
	End Function

#End Region 'Execute Actions

End Class
End Namespace
