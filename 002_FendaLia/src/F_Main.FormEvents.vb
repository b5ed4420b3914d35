' Handles startup, first display, shutdown and grid clicks for the main ribbon window. The
' constructor first checks the database connection, offering a connect dialog or ending the
' program on cancel. It then applies any pending update script, runs login and registration, and
' enables ribbon items from registration status and the current user's privileges. Load restores
' the saved window bounds and loads contacts. Shown and FormClosing each offer due reminders, and
' closing also saves the bounds and drops the temporary contacts table.
Imports System.Data.SqlClient

Partial Public Class F_Main
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Public Sub New()
        ' bLoading is set before InitializeComponent and cleared only in F_Main_Load, so it stays
        ' True while the designer-created controls are set up.
        bLoading = True

        InitializeComponent()

        Try
            ' The connection is opened and closed only to test the saved connection string; none
            ' is kept.
            Dim cnn As New SqlConnection(MySettings.ConnectionString)
            cnn.Open() : cnn.Close() : cnn.Dispose() : cnn = Nothing

        Catch ex As Exception
            ' Any connection failure shows the connect dialog, and Cancel ends the whole
            ' application.
            If F_Connect.ShowDialog = DialogResult.Cancel Then End
        End Try

        If IO.File.Exists(Application.StartupPath & "\DBUpdate.sql") Then
            Dim DBUpdate As New C_DBUpdate
            ' The script is deleted only when Update returns True, so a failed update runs again
            ' at the next start.
            If DBUpdate.Update(Application.StartupPath & "\DBUpdate.sql") Then Kill(Application.StartupPath & "\DBUpdate.sql")
        End If
        F_Login.ShowDialog()
        If Not (RegInfo.isRegistered()) Then F_Register.ShowDialog()
        ' Sending e-mail needs both registration and the Send privilege, whereas rbSend needs only
        ' the privilege.
        rbSendEMail.Enabled = RegInfo.isRegistered And CurrentUser(C_User.PrivilegeEnum.Send)
        rbSend.Enabled = CurrentUser(C_User.PrivilegeEnum.Send)
        rbContactSMS.Enabled = RegInfo.isRegistered
        rgLayout.Enabled = RegInfo.isRegistered
        rbAddToGroup.Enabled = RegInfo.isRegistered
        rgTemplates.Enabled = RegInfo.isRegistered
        rgMessageBank.Enabled = RegInfo.isRegistered
        rbStandardMessages.Enabled = RegInfo.isRegistered
        rbImport.Enabled = RegInfo.isRegistered
        rgDescriptions.Enabled = RegInfo.isRegistered
        rbEdit.Enabled = CurrentUser(C_User.PrivilegeEnum.Edit)
        rtTools.Enabled = CurrentUser(C_User.PrivilegeEnum.Tools)
        rbUsers.Enabled = CurrentUser(C_User.PrivilegeEnum.Users)
        rbAccountsPrint.Enabled = RegInfo.isRegistered
        rbAccountSummary.Enabled = RegInfo.isRegistered
        rbDebtors.Enabled = RegInfo.isRegistered

        rbInteractionEdit.Enabled = RegInfo.isRegistered
        rbInteractionDelete.Enabled = RegInfo.isRegistered
        rbInteractionsPrint.Enabled = RegInfo.isRegistered
    End Sub

    Private Sub F_Main_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Try
            ' Looks at reminders from today through two days ahead; errors are swallowed so the
            ' window still opens.
            If RemindersDue(Now.Date(), Now.AddDays(2)) Then
                Dim F_Reminders As New F_Reminders
                F_Reminders.Date1 = Now
                F_Reminders.Date2 = Now.AddDays(2)
                F_Reminders.ShowDialog()
                F_Reminders.Dispose() : F_Reminders = Nothing
            End If
        Catch : End Try

        Dim Repeats As New C_RepeatingMessages(Now.Date)

        If Repeats.Items.Count > 0 Then
            Dim F_Repeats As New F_Repeats
            F_Repeats.Repeats = Repeats
            F_Repeats.ShowDialog()
            F_Repeats.Dispose()
        End If
    End Sub

    Private Sub F_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' On closing, the reminder window covers four days instead of two; errors are ignored
            ' so the settings below are still saved.
            If RemindersDue(Now.Date(), Now.AddDays(4)) Then
                Dim F_Re As New F_Reminders
                F_Re.Date1 = Now
                F_Re.Date2 = Now.AddDays(4)
                F_Re.ShowDialog()
                F_Re.Dispose() : F_Re = Nothing
            End If
        Catch : End Try
        MySettings.Top = Me.Top
        MySettings.Left = Me.Left
        MySettings.Width = Me.Width
        MySettings.Height = Me.Height
        MySettings.Save()

        ' Any error here is ignored, for example when the temporary table does not exist.
        Try : _Contacts.Exec("DROP Table " & _tmpContacts, False)
        Catch ex As Exception : End Try
    End Sub

    Private Sub F_Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only positive saved values are applied, so zeroed settings leave the designer's
        ' placement.
        If MySettings.Left > 0 Then Me.Location = New Point(MySettings.Left, MySettings.Top)
        If MySettings.Width > 0 Then Me.Size = New Size(MySettings.Width, MySettings.Height)
        bLoading = False
        _whereclause = Nothing
        LoadData("Contacts", True)
        Schedule.EditOptions = C1.Win.C1Schedule.EditOptions.None
        Schedule.ContextMenuStrip.Items.Clear()
    End Sub

    Private Sub Grid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.DoubleClick
        If CurrentUser(C_User.PrivilegeEnum.Edit) Then
            ' The grid's caption selects the matching edit handler; a double-click on Categories
            ' does nothing.
            Select Case Grid.Caption
                Case "Contacts" : rbEdit_Click(Grid, e)
                Case "Message templates" : rbEditTemplate_Click(Grid, e)
                Case "Categories"
                Case "Appointments" : rbEditDiary_Click(Grid, e)
            End Select
        End If
    End Sub

    Private Sub Grid_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles Grid.RowColChange
        ' Commits pending edits to the current contact row when the grid moves to another cell or
        ' row.
        If Grid.Caption = "Contacts" Then Grid.UpdateData()
    End Sub

End Class
