' Composes an HTML e-mail to the contacts in the DataTable given to the constructor. The
' constructor fills the merge combo with the table's column captions, and picking one inserts a
' <<Caption>> token into the editor. Attachment paths gather in a list box, and the editor body
' can be loaded from or saved to an HTML file. On OK, SendEmail builds a C_Message from the editor
' document, the subject, the flagged rows of _dt and the attachment paths, then sends it.
Imports System.Windows.Forms

Imports MSDN.Html.Editor

Public Class F_EMail
   ''' <summary>
   ''' Kept from construction until send; the table must have the columns Pick, sendEmail,
   ''' ContactId, surname, Firstname and eMail.
   ''' </summary>
   Private _dt As DataTable

   Public Sub New(ByVal Records As DataTable)

      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.

      _dt = Records

      cboMerge.Items.Clear()

      ' Insert merge fields..

      For Each column As DataColumn In _dt.Columns
         cboMerge.Items.Add(column.Caption)
      Next

      ' Starting with no selection means the first pick raises SelectedIndexChanged.
      cboMerge.SelectedIndex = -1

   End Sub

   Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
      Editor.Visible = False
      ' Processes pending window messages so the hidden editor takes effect before the send runs
      ' on this thread.
      Application.DoEvents()
      SendEmail()
      ' Set to OK even when sending failed, because SendEmail reports its own errors and does not
      ' rethrow.
      Me.DialogResult = DialogResult.OK
      Me.Close()
   End Sub
   Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
      Me.DialogResult = DialogResult.Cancel
      Me.Close()
   End Sub
   Private Sub SendEmail()
      Me.Cursor = Cursors.WaitCursor
      Try
         Dim msg As C_Message

         msg = New C_Message()

         msg.Type = C_Messaging.MessageTypeEnum.EMail

         msg.Body = Editor.GetDocument
         msg.Subject = Me.txtSubject.Text

         ' Recipients....
         ' take from checked items in the listview.

         For Each dr As DataRow In _dt.Rows
            ' A row is sent only when both flags are True; Pick True with sendEmail False is
            ' skipped.
            If dr("Pick") = True AndAlso dr("sendEmail") = True Then
               Dim recip As C_Recipient
               ' The display name is "surname, Firstname", so Smith and Ann become "Smith, Ann".
               recip = New C_Recipient(CInt(dr("ContactId")), dr("surname").ToString() & ", " & dr("Firstname").ToString, dr("eMail").ToString)
               msg.Recipients.Add(recip)
            End If
         Next

         ' Attachments.....

         Dim attach As String

         For Each attach In lbAttachments.Items
            msg.Attachments.Add(attach)
         Next

         ' Send is text merges..

         msg.Send(Me, True)

         Me.Cursor = Cursors.Default

      Catch ex As Exception
         Me.Cursor = Cursors.Default
         MessageBox.Show(ex.Message, "Send message", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

   End Sub

   Private Sub cmdAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAttach.Click
      Dim dlg As OpenFileDialog
      Dim findex As Integer

      dlg = New OpenFileDialog()
      dlg.CheckFileExists = True
      dlg.Title = "Select file(s) to attach"
      dlg.ShowDialog()

      ' Multiselect is left off, so this adds at most one path; on Cancel FileNames is empty,
      ' UBound is -1 and nothing is added.
      For findex = 0 To UBound(dlg.FileNames)
         lbAttachments.Items.Add(dlg.FileNames(findex))
      Next

   End Sub
   Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
      If lbAttachments.SelectedIndex > -1 Then
         lbAttachments.Items.RemoveAt(lbAttachments.SelectedIndex)
      End If
   End Sub

   Private Sub cboMerge_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMerge.SelectedIndexChanged
      If cboMerge.SelectedIndex > -1 Then
         Editor.SelectedText = "<<" & cboMerge.SelectedItem.ToString & ">>"
         ' Clearing the selection lets the same field be inserted again; the event this raises
         ' stops at the guard above.
         cboMerge.SelectedIndex = -1
      End If
   End Sub

   Private Sub cmdUseTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUseTemplate.Click
      Using load As New OpenFileDialog
         load.AddExtension = True
         load.DefaultExt = "htm"
         load.Filter = "HTML files (*.html;*.htm)|*.html;*.htm"
         If load.ShowDialog(Me) = DialogResult.OK Then
            Using reader As IO.StreamReader = IO.File.OpenText(load.FileName)
               ' Replaces the whole body rather than inserting at the cursor.
               Me.Editor.BodyHtml = reader.ReadToEnd
               reader.Close()
            End Using
         End If
      End Using
   End Sub

   Private Sub cmdSaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveTemplate.Click
      Using save As New SaveFileDialog
         save.AddExtension = True
         save.DefaultExt = "htm"
         save.Filter = "HTML files (*.html;*.htm)|*.html;*.htm"
         If save.ShowDialog(Me) = DialogResult.OK Then
            ' CreateText overwrites an existing file.
            Using writeText As IO.StreamWriter = IO.File.CreateText(save.FileName)
               writeText.Write(Me.Editor.BodyHtml)
               writeText.Close()
            End Using
         End If
      End Using
   End Sub

   Private Sub F_EMail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

   End Sub
End Class
