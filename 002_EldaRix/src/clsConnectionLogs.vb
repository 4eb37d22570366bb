Imports System.Data.OleDb

''' <summary>
''' Writes and reads remote-desktop session rows in tblConnectionLogs through one Jet connection per
''' instance, opened on demand.
''' </summary>
Public Class clsConnectionLogs

    Public Structure ConnectLog
        Dim ID As String
        Dim ComputerName As String
        Dim GroupName As String
        Dim ConnectTime As Date
        Dim DisconnectTime As Date
        Dim UserName As String
        Dim srcComputer As String
        Dim Message As String
        Dim ConnectType As Integer
    End Structure

    Private Conn As String
    Private oAccessConn As OleDbConnection


    Public Sub New()
        ' The database path is read once here, so a later change to PS.databasepath does not reach
        ' an existing instance.
        Conn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PS.databasepath & ";Persist Security Info=False"
        oaccessconn = New OleDbConnection(conn)

    End Sub

    Public Sub UpdateConnection(ComputerName As String, GroupName As String, ConnectTime As String, Connected As Boolean)

        Dim SqlString As String = "UPDATE tblConnectionLogs SET ["

    End Sub


    ''' <summary>
    ''' Inserts one row per session; DisconnectTime stays empty until DisconnectAction matches this
    ''' row by computer, group and ConnectTime.
    ''' </summary>
    Public Sub ConnectAction(ComputerName As String, GroupName As String, ConnectTime As String, Message As String, ConnectType As Integer)
        Message = Replace(Message, "'", "")

        Dim oCmd As OleDbCommand
        ' OLE DB binds parameters by position, not by name, so the Parameters.Add order below must
        ' follow the VALUES list exactly.
        Dim SqlString As String = "INSERT INTO tblConnectionLogs ([ComputerName],[ConnectTime],[Message],[UserName],[srcComputer],[GroupName],[ConnectType]) VALUES (@ComputerName, @ConnecTime, @Message, @UserName, @srcComputer, @GroupName,@ConnectType)"

        oCmd = New OleDbCommand(SqlString, oAccessConn)

        Dim pname As New OleDbParameter
        pName.ParameterName = "@ComputerName"
        pName.IsNullable = True
        pName.Value = ComputerName
        pName.SourceColumnNullMapping = True
        oCmd.Parameters.Add(pName)

        Dim pConnectTime As New OleDbParameter
        pConnectTime.ParameterName = "@ConnecTime"
        pConnectTime.IsNullable = True
        pConnectTime.Value = ConnectTime
        pConnectTime.SourceColumnNullMapping = True
        oCmd.Parameters.Add(pConnectTime)

        Dim pMessage As New OleDbParameter
        pMessage.ParameterName = "@Message"
        pMessage.IsNullable = True
        ' An empty message is stored as NULL rather than as an empty string; user name and source
        ' computer follow the same rule.
        pMessage.Value = IIf(Message = "", DBNull.Value, Message)
        pMessage.SourceColumnNullMapping = True
        oCmd.Parameters.Add(pMessage)

        Dim pUserName As New OleDbParameter
        pUserName.ParameterName = "@UserName"
        pUserName.IsNullable = True
        ' User and source computer describe the process running this tool, not the remote session.
        Dim srcUserName As String = My.User.CurrentPrincipal.Identity.Name
        pUserName.Value = IIf(srcUserName = "", DBNull.Value, srcUserName)
        pUserName.SourceColumnNullMapping = True
        oCmd.Parameters.Add(pUserName)

        Dim psrcComputer As New OleDbParameter
        psrcComputer.ParameterName = "@srcComputer"
        psrcComputer.IsNullable = True
        Dim srcComputerName As String = My.Computer.Name

        psrcComputer.Value = IIf(srcComputerName = "", DBNull.Value, srcComputerName)
        psrcComputer.SourceColumnNullMapping = True
        oCmd.Parameters.Add(psrcComputer)

        Dim pGroupName As New OleDbParameter
        pGroupName.ParameterName = "@GroupName"
        pGroupName.IsNullable = True
        pGroupName.Value = GroupName
        pGroupName.SourceColumnNullMapping = True
        oCmd.Parameters.Add(pGroupName)

        Dim pConnectiontype As New OleDbParameter
        pConnectiontype.ParameterName = "@ConnectType"
        pConnectiontype.IsNullable = True
        pConnectiontype.Value = ConnectType
        pConnectiontype.SourceColumnNullMapping = True
        oCmd.Parameters.Add(pConnectiontype)

        Try

            ' GetLogs does not close the connection, and opening an already open OleDbConnection
            ' throws, so Open is skipped when it is open.
            If Not (oAccessConn.State = ConnectionState.Open) Then oaccessconn.Open()


            oCmd.ExecuteNonQuery()

        Catch ex As OleDbException
            ' Only OleDbException is caught; any other exception reaches the caller after the
            ' connection is closed.
            DW(ex.ToString)
        Finally
            oAccessConn.Close()
        End Try


    End Sub

    ''' <summary>
    ''' ConnectTime must be the same value given to ConnectAction, because the row is matched on
    ''' exact equality; it is passed as a parameter, as ConnectAction stores it.
    ''' </summary>
    Public Sub DisconnectAction(ComputerName As String, GroupName As String, ConnectTime As String)
        Dim sqlstring As String = "UPDATE tblConnectionLogs SET [DisconnectTime] = '" & Now.ToString & "' WHERE [ComputerName] = @ComputerName AND [GroupName] = @GroupName AND [ConnectTime] = @ConnectTime"

        Dim oCMD As New OleDbCommand(sqlstring, oAccessConn)
        ' Positional binding: ComputerName, GroupName, ConnectTime, as in the WHERE clause. Nothing is
        ' sent as "".
        oCMD.Parameters.AddWithValue("@ComputerName", If(ComputerName, ""))
        oCMD.Parameters.AddWithValue("@GroupName", If(GroupName, ""))
        oCMD.Parameters.AddWithValue("@ConnectTime", If(ConnectTime, ""))

        Try


            If Not (oAccessConn.State = ConnectionState.Open) Then oaccessconn.Open()


            oCMD.ExecuteNonQuery()

        Catch ex As OleDbException
            DW(ex.ToString)
        Finally
            oAccessConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the rows for one computer and group, oldest ConnectTime first, or an empty list when
    ''' none match.
    ''' </summary>
    Public Function GetLogs(ComputerName As String, GroupName As String) As List(Of ConnectLog)

        Dim ConList As New List(Of ConnectLog)

        Dim SqlString As String = "SELECT * FROM tblConnectionLogs WHERE GroupName = @GroupName AND ComputerName = @ComputerName ORDER BY [ConnectTime]"
        Dim oCMD As New OleDbCommand(SqlString, oAccessConn)
        ' GroupName is added first because it comes first in the WHERE clause.
        oCMD.Parameters.AddWithValue("@GroupName", If(GroupName, ""))
        oCMD.Parameters.AddWithValue("@ComputerName", If(ComputerName, ""))

        With oAccessConn
            If Not (.State = ConnectionState.Open) Then oaccessconn.Open()
        End With

        Dim myReader As OleDbDataReader = oCMD.ExecuteReader


        If myReader.HasRows Then

            Do While myReader.Read

                Dim myLog As New ConnectLog
                ' Computer and group are taken from the arguments, not from the row.
                myLog.ComputerName = ComputerName
                myLog.GroupName = GroupName
                Try
                    myLog.ConnectTime = Date.Parse(myReader("ConnectTime").ToString)
                Catch ex As OleDbException
                    DW(ex.ToString)
                End Try
                Try
                    ' When the column holds no date, DisconnectTime keeps its default value, year
                    ' 1.
                    If IsDate(myReader("DisconnectTime")) Then myLog.DisconnectTime = Date.Parse(myReader("DisconnectTime").ToString)
                Catch ex As OleDbException
                    DW(ex.ToString)
                End Try
                myLog.ID = myReader("ID").ToString
                myLog.Message = myReader("Message").ToString
                myLog.UserName = myReader("UserName").ToString
                myLog.srcComputer = myReader("srcComputer").ToString
                ' Val gives 0 for an empty or non-numeric value, so such rows read as type 0.
                myLog.ConnectType = CInt(Val(myReader("ConnectType").ToString))

                ConList.Add(myLog)
            Loop


        End If
        myReader.Close()

        Return ConList
    End Function


    Public Function GetLogsText(ComputerName As String, GroupName As String) As String
        Dim newline As String = vbNewLine
        Dim newlines As String = newline & newline
        Dim tabchar As String = "  "
        Dim li As New List(Of ConnectLog)
        li = GetLogs(ComputerName, GroupName)


        Dim t As String = ""

        t &= "===========================================================" & newline
        t &= "  Connection Logs for: " & ComputerName & newline
        t &= "===========================================================" & newlines


        For Each ct As ConnectLog In li
            Try
                ' A ConnectType outside 0 to 2 prints no type line.
                Select Case ct.ConnectType
                    Case 0
                        t &= "Connect Type:" & tabchar & "VNC" & newline
                    Case 1
                        t &= "Connect Type:" & tabchar & "RDP" & newline
                    Case 2
                        t &= "Connect Type:" & tabchar & "Other" & newline
                End Select

                t &= "UserName:" & tabchar & ct.UserName & newline
                t &= "Source:" & tabchar & ct.srcComputer & newline
                t &= "Started:   " & tabchar & ct.ConnectTime.ToString & newline
                t &= "Disconnected:" & tabchar & ct.DisconnectTime.ToString & newlines


                Dim dur As Integer = 0
                ' An open session still has DisconnectTime in year 1, so this check leaves its
                ' duration at 0 instead of a large negative value. Example: 10:00 to 11:30 gives
                ' 90. CInt rounds halves to even, so 12.5 minutes prints 12.
                If ct.DisconnectTime.Year >= ct.ConnectTime.Year Then
                    Dim l As TimeSpan = ct.DisconnectTime.Subtract(ct.ConnectTime)
                    dur = CInt(l.TotalMinutes)
                End If
                t &= "Duration: " & dur.ToString & " minutes" & newlines

                t &= "---------------------------------------" & newlines

            Catch ex As Exception
            End Try
        Next


        Return t
    End Function
End Class
