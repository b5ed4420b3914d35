' Sends a templated SMS to every row of a DataTable whose SendSMS is True, as one batch through
' C_MyMobile, and gathers problems in Results. Edit collects the template and send date from
' F_SMS. SendMessagesBatch then fills each row's <<Column>> placeholders and keys the messages by
' ContactGUID in Messages. It loads them into the gateway dataset and sends it once. The reply
' tables are matched back to Messages to count Sent, optionally save to SentItems and record
' failures. Login, Save and the batch loop all append to Results, which SaveErrors writes out when
' LogErrors is set.
Imports System.Windows.Forms
Imports System.IO
Imports System.Text
Imports System.ComponentModel
Imports C1.Win.C1TrueDBGrid
Imports MSDN.Html.Editor
Imports System.Data.SqlClient

Public Class C_SMSSender
    Dim _DataSource As DataTable
    ''' <summary>
    ''' Name of the DataSource column that holds each row's cell number; read in SendMessagesBatch.
    ''' </summary>
    Dim _CellColumn As String
    ''' <summary>
    ''' Every problem from a batch, as C_SMSResultMessage entries; cleared only after Login
    ''' succeeds.
    ''' </summary>
    Dim _Results As New Collection
    ''' <summary>
    ''' Template text with &lt;&lt;Column&gt;&gt; placeholders, set by Edit.
    ''' </summary>
    Dim _Message As String
    Dim _SendDate As Date
    Dim _BirthDay As Boolean = False
    Dim _Aniversary As String = String.Empty
    Dim _dtOordenkings As DataTable = Nothing

    Public WriteOnly Property Senddate() As Date
        Set(ByVal value As Date)
            _SendDate = value
        End Set
    End Property

    Public WriteOnly Property Oordenkings() As DataTable
        Set(ByVal value As DataTable)
            _dtOordenkings = value
        End Set
    End Property

    Public ReadOnly Property Results() As Collection
        Get
            Return _Results
        End Get
    End Property

    Dim _Total As Integer
    Public ReadOnly Property Total() As Integer
        Get
            Return _Total
        End Get
    End Property

    Dim _Sent As Integer
    Public ReadOnly Property Sent() As Integer
        Get
            Return _Sent
        End Get
    End Property

    ''' <summary>
    ''' Rows marked for sending that did not appear in the gateway's success list, including rows
    ''' rejected locally for a bad number or a duplicate contact; e.g. 10 marked and 7 succeeded
    ''' gives 3.
    ''' </summary>
    Public ReadOnly Property Failed() As Integer
        Get
            Return _Total - _Sent
        End Get
    End Property

    Public SaveToDB As Boolean
    Public LogErrors As Boolean

    ''' <summary>
    ''' Outgoing messages keyed by ContactGUID, so the gateway's replies can be matched back to them
    ''' and a contact already present is rejected.
    ''' </summary>
    Dim Messages As New Collection

    Public Sub New(ByVal DataSource As DataTable, ByVal CellColumn As String, ByVal Aniversary As String)
        _DataSource = DataSource
        _CellColumn = CellColumn
        _Aniversary = Aniversary
    End Sub

    ''' <summary>
    ''' Returns False when the dialog is cancelled and leaves the template and send date unchanged;
    ''' SendMessagesBatch uses whatever _Message and _SendDate hold.
    ''' </summary>
    Function Edit() As Boolean
        Dim f As New F_SMS(_DataSource)
        f.Aniversary = _Aniversary
        If f.ShowDialog() = DialogResult.OK Then
            _Message = f.Message
            _SendDate = f.SendDate
            f.Dispose()
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Checks only isOnline; on a False result or an exception it adds a general connection error
    ''' to Results and returns False, which makes SendMessagesBatch return before anything is sent.
    ''' </summary>
    Private Function Login() As Boolean
        Try
            If Not isOnline() Then
                Dim r As New C_SMSResultMessage
                r.CellNumber = String.Empty
                r.Message = String.Empty
                r.ErrMsg = "Unable to connect to SMS service"
                _Results.Add(r)
                Return False
            End If
            Return True
        Catch ex As Exception
            Dim r As New C_SMSResultMessage
            r.CellNumber = String.Empty
            r.Message = String.Empty
            r.ErrMsg = "Unable to connect to SMS service"
            _Results.Add(r)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Overwrites SMSErrors.log beside the executable with one "cell, error" line per Results entry
    ''' (general errors have an empty cell), then opens the file in Notepad.
    ''' </summary>
    Private Sub SaveErrors()
        Dim textFile As String = PathOnlyFromFullPath(Application.ExecutablePath) & "\SMSErrors.log"
        Dim sw As New StreamWriter(textFile)
        For Each r As C_SMSResultMessage In _Results
            sw.Write(r.CellNumber & ", " & r.ErrMsg & vbCrLf)
        Next
        sw.Close()
        sw = Nothing


        Dim textEditor As String = "Notepad.exe"
        Dim arguments As String = """" + textFile + """"
        Process.Start(textEditor, arguments)
    End Sub

    ''' <summary>
    ''' Logs one sent message in SentItems with the contact's short name and the current time as
    ''' both dates; any exception is added to Results instead of being thrown.
    ''' </summary>
    Private Function Save(ByVal msg As C_SMSMessage) As Boolean
        Try
            Dim cnt As New C_Contact(msg.ContactGUID)
            Dim sql As New StringBuilder("INSERT INTO SentItems (Address, Message, SMSDate, Recipient, DeliverDate, Type) Values (")
            sql.Append(SQLString(msg.Recipient, True))
            sql.Append(SQLString(msg.Message, True))
            sql.Append(SQLDate(Now, True))
            sql.Append(SQLString(cnt.Shortname, True))
            sql.Append(SQLDate(Now, True))
            sql.Append("'SMS')")
            Dim d As New C_Data(MySettings.ConnectionString, MySettings.User, "A", "A")
            d.Exec(sql.ToString, False)
        Catch ex As Exception
            Dim r As New C_SMSResultMessage
            r.CellNumber = String.Empty
            r.Message = String.Empty
            r.ErrMsg = ex.Message
            _Results.Add(r)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Needs _Message and _SendDate set, by Edit or Senddate, before it runs.
    ''' </summary>
    Sub SendMessagesBatch()

        Dim f As New F_SMSProgress
        Try


            If Not Login() Then
                Return
            End If

            f.Location = New Point(0, 0)
            ' The bar counts every row, including rows skipped below, so it reaches Maximum when
            ' the loop ends.
            f.PB.Maximum = _DataSource.Rows.Count
            f.PB.Value = 0
            f.Show()

            _Results.Clear()
            _Total = 0
            _Sent = 0


            Dim dr As DataRow
            Dim mm As New C_MyMobile()
            ' The dataset from CreateDataset supplies the settings and entries tables that are
            ' filled below.
            Dim ds As DataSet = mm.CreateDataset()

            dr = ds.Tables("settings").NewRow()
            dr("live") = "true"
            dr("return_credits") = "true"
            dr("return_msgs_success_count") = "true"
            dr("return_msgs_failed_count") = "true"
            dr("return_entries_success_status") = "true"
            dr("return_entries_failed_status") = "true"
            dr("default_senderid") = "Repliable"
            ' The gateway takes date and time as separate strings, in fixed formats whatever the
            ' machine's culture.
            dr("default_date") = _SendDate.ToString("dd/MMM/yyyy", Globalization.CultureInfo.InvariantCulture)
            dr("default_time") = _SendDate.ToString("HH:mm", Globalization.CultureInfo.InvariantCulture)
            dr("default_data1") = ""
            dr("default_data2") = ""
            dr("default_flash") = "false"
            dr("default_type") = "SMS"
            dr("default_costcentre") = ""
            ds.Tables("settings").Rows.Add(dr)


            For Each row As DataRow In _DataSource.Rows

                ' DoEvents lets the progress form repaint while this loop runs on the UI thread.
                Application.DoEvents()
                f.PB.Value += 1
                f.Text = "SMS: " & f.PB.Value & " of " & f.PB.Maximum
                Application.DoEvents()

                ' Rows with SendSMS False are skipped and do not count toward Total.
                If row("SendSMS") = False Then
                    Continue For
                End If
                _Total += 1

                Dim msg As New StringBuilder(_Message)
                Dim oMessage As New C_SMSMessage
                ' An empty result from FixNumber marks the number as unusable; the row still
                ' counts in Total, so it shows up in Failed.
                Dim sCell As String = FixNumber(row(_CellColumn).ToString)
                If sCell = "" Then
                    Dim r As New C_SMSResultMessage
                    r.CellNumber = row(_CellColumn).ToString
                    r.Message = msg.ToString
                    r.ErrMsg = "Invalid cell number"
                    _Results.Add(r)
                    Continue For
                End If

                ' Each <<Caption>> placeholder is filled from the row by using the caption as the
                ' column name; a caption that is not a column name, or a value CStr cannot convert
                ' such as DBNull, blanks that placeholder.
                For Each fld As DataColumn In _DataSource.Columns
                    Try
                        msg.Replace("<<" & fld.Caption & ">>", CStr(row(fld.Caption)))
                    Catch ex As Exception
                        msg.Replace("<<" & fld.Caption & ">>", "")
                    End Try
                Next

                ' Stripping &, < and > after substitution removes them from field values too, and
                ' turns an unmatched placeholder such as <<Foo>> into plain Foo.
                msg = msg.Replace("&", "")
                msg = msg.Replace("<", "")
                msg = msg.Replace(">", "")

                oMessage.ContactGUID = row("ContactGUID")
                oMessage.Recipient = sCell
                oMessage.Message = msg.ToString
                oMessage.SendDate = _SendDate

                Try
                    ' Collection.Add raises an error for a key that is already present, so a
                    ' second row with the same ContactGUID is recorded in Results and skipped.
                    Messages.Add(oMessage, oMessage.ContactGUID)
                Catch ex As Exception
                    Dim r As New C_SMSResultMessage
                    r.CellNumber = oMessage.Recipient
                    r.Message = ex.Message & "- " & oMessage.ContactGUID
                    r.ErrMsg = ex.Message
                    _Results.Add(r)
                    Continue For
                End Try

            Next

            ' Each queued message becomes one gateway entry; customerid carries the ContactGUID so
            ' that replies can be mapped back.
            For Each oMessage As C_SMSMessage In Messages
                dr = ds.Tables("entries").NewRow
                dr("numto") = oMessage.Recipient
                dr("customerid") = oMessage.ContactGUID
                dr("data1") = oMessage.Message
                ds.Tables("entries").Rows.Add(dr)
            Next

            Try


                ' Exceptions from sending or reading the reply become a Results entry in the inner
                ' Catch.
                ds = mm.SendDataSet(ds)

                Dim dtEntriesFailed As DataTable = ds.Tables("entries_failed")
                Dim dtEntriesSuccess As DataTable = ds.Tables("entries_success")
                Dim dtSendInfo As DataTable = ds.Tables("send_info")
                Dim dtCallResult As DataTable = ds.Tables("call_result")

                ' A "False" call result leaves the inner Try with no summary shown; the gateway's
                ' error is added to Results.
                If dtCallResult.Rows(0)("result").ToString = "False" Then
                    Dim r As New C_SMSResultMessage
                    r.CellNumber = String.Empty
                    r.Message = String.Empty
                    r.ErrMsg = dtCallResult.Rows(0)("error").ToString
                    _Results.Add(r)
                    Exit Try
                End If

                Dim sInfo As New StringBuilder
                sInfo.Append("Messages sent: " & dtSendInfo.Rows(0)("msgs_success").ToString & vbCrLf)
                sInfo.Append("Messages failed: " & dtSendInfo.Rows(0)("msgs_failed").ToString & vbCrLf)
                sInfo.Append("Credits available: " & dtSendInfo.Rows(0)("credits").ToString)
                MessageBox.Show(sInfo.ToString, "Send SMS", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' The second column of each success row is used as the ContactGUID key into
                ' Messages when saving.
                For Each dr In dtEntriesSuccess.Rows
                    _Sent += 1
                    If SaveToDB Then
                        Save(Messages(dr(1)))
                    End If
                Next

                ' From each failed entry the code takes numto for the number, the second column as
                ' the Messages key and the third column as the error text.
                For Each dr In dtEntriesFailed.Rows
                    Dim r As New C_SMSResultMessage
                    r.CellNumber = dr("numto")
                    r.ErrMsg = dr(2)
                    r.Message = CType(Messages(dr(1)), C_SMSMessage).Message
                    _Results.Add(r)
                Next

            Catch ex As Exception
                Dim r As New C_SMSResultMessage
                r.CellNumber = String.Empty
                r.Message = String.Empty
                r.ErrMsg = ex.Message
                _Results.Add(r)
            End Try

        Catch ex As Exception
            Dim r As New C_SMSResultMessage
            r.CellNumber = String.Empty
            r.Message = String.Empty
            r.ErrMsg = ex.Message
            _Results.Add(r)
        End Try

        ' Reached after the batch finishes or after an exception is caught.
        f.Close()
        f.Dispose()
        ' Results holds local rejections, gateway failures and general errors alike, so any one of
        ' them triggers the log.
        If LogErrors And _Results.Count > 0 Then

            SaveErrors()

        End If
    End Sub

End Class
