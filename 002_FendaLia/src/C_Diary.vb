''' <summary>
''' Holds one row of the Diary table in a DataSet and exposes its columns as typed properties,
''' saving changes through C_Data keyed on DiaryGUID. The parameterless constructor starts a new row
''' with a fresh GUID, and the other constructor loads an existing row. Save then inserts, updates
''' or deletes that row according to its state. Reads and writes go through GetValue and SetValue,
''' which absorb errors rather than raising them.
''' </summary>
Public Class C_Diary

    Private _data As C_Data
    Private _ds As DataSet
    Private _dt As DataTable
    Private _dr As DataRow

    ''' <summary>
    ''' A missing column yields Nothing instead of an error, while a null cell comes back as DBNull.
    ''' </summary>
    Public Function GetValue(ByVal ColumnName As String) As Object
        Try
            Return _dr(ColumnName)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Sub SetValue(ByVal ColumnName As String, ByVal Value As Object)
        Try
            If Value = Nothing And _dr(ColumnName).GetType.ToString = "System.DBNull" Then
                Exit Sub
            End If

            ' The branch follows the type of the value now in the cell, not the column type. A
            ' null date cell takes the plain assignment below, while a cell holding a date stores
            ' Nothing as DBNull or the new value as text for the column to convert.
            If _dr(ColumnName).GetType.ToString = "System.DateTime" Then
                If Value = Nothing Then
                    _dr(ColumnName) = DBNull.Value
                Else
                    _dr(ColumnName) = Value.ToString
                End If
            Else
                _dr(ColumnName) = Value
            End If

        Catch ex As Exception
            ' Setter failures are reported only by this message; the property setters do not
            ' raise.
            MessageBox.Show("Unable set set value of '" & ColumnName & "' to '" & Value & "'", "Set value", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub


#Region " Creation and retrieval "

    Public Sub New()

        _data = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Diary", "DiaryGUID")

        _ds = New DataSet
        ' WHERE 1=0 returns no rows but the Diary columns, so the new row gets the table's schema.
        _ds = _data.Fetch("Select * From Diary WHERE 1=0")
        _dt = _ds.Tables(0)

        _dr = _dt.NewRow

        ' The key is set before Add because C_Data matches rows by DiaryGUID. The row is in the
        ' Added state, so Save inserts it.
        _dr("DiaryGUID") = Guid.NewGuid.ToString
        _dt.Rows.Add(_dr)

    End Sub

    Public Sub New(ByVal DiaryGUID As String)
        _data = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Diary", "DiaryGUID")

        _ds = New DataSet
        ' With no matching row, Rows(0) raises an error out of the constructor.
        _ds = _data.Fetch("SELECT * FROM Diary WHERE DiaryGUID = " & SQLGUID(DiaryGUID, False))

        _dt = _ds.Tables(0)
        _dr = _dt.Rows(0)
    End Sub

    ''' <summary>
    ''' On a failed write, C_Data keeps the row's change, so a later Save tries it again.
    ''' </summary>
    Public Function Save()
        Try
            If Not _data.Update(_ds) Then
                MessageBox.Show(_data.LastError, "Saving diary")
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Saving diary")
            Return False
        End Try
    End Function

    Public Function Delete() As Boolean

        ' Marking a loaded row deleted makes Save send a DELETE for this DiaryGUID. A new row that
        ' was never saved is removed from the table instead, so Save has nothing to send.
        _dr.Delete()
        Save()
        Return True

    End Function

#End Region

#Region " Properties "

    Public ReadOnly Property DiaryGUID() As String
        Get
            ' Concatenating with "" turns a missing or null value into an empty string.
            Return GetValue("DiaryGUID") & ""
        End Get
    End Property

    Public Property ContactGUID() As String
        Get
            Return GetValue("ContactGUID") & ""
        End Get
        Set(ByVal value As String)
            SetValue("ContactGUID", value)
        End Set
    End Property

    Public Property ApptDate() As DateTime
        Get
            ' Converting through the short date string drops the time of day. No date reads as
            ' Nothing, as SetValue stores Nothing as no date.
            If IsDBNull(GetValue("ApptDate")) Then Return Nothing
            Return GetValue("ApptDate").ToShortDateString
        End Get
        Set(ByVal value As DateTime)
            SetValue("ApptDate", value)
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return GetValue("Notes") & ""
        End Get
        Set(ByVal value As String)
            SetValue("Notes", value)
        End Set
    End Property

#End Region

End Class
