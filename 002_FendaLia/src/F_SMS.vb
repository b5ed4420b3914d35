''' <summary>
''' Dialog for writing an SMS body of up to 160 typed characters and choosing a send date. Merge
''' fields come from the captions of the columns in the DataTable passed to the constructor and are
''' inserted as &lt;&lt;Caption&gt;&gt; at the caret. The body can be loaded from or saved to .sms
''' text files. OK copies the text box and date picker into Message and SendDate and closes with
''' DialogResult.OK; Cancel clears both and closes with Cancel, so callers should read them only
''' after OK.
''' </summary>
Public Class F_SMS
    Private _MergeColumns As DataTable
    Private _Message As String = String.Empty
    Private _SendDate As Date = Now.Date
    Private _Aniversary As String = String.Empty

    ''' <summary>
    ''' Setting this makes the date picker visible.
    ''' </summary>
    Friend WriteOnly Property Aniversary() As String
        Set(ByVal Value As String)
            _Aniversary = Value
            Me.dtDOB.Visible = True
        End Set
    End Property

    Friend ReadOnly Property Message() As String
        Get
            Return _Message
        End Get
    End Property
    Friend ReadOnly Property SendDate() As Date
        Get
            Return _SendDate
        End Get
    End Property
    Public Sub New(ByVal MergeColumns As DataTable)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call. 
        Me.dtDOB.Value = _SendDate

        _MergeColumns = MergeColumns
        Me.cboMerge.Items.Clear()
        ' Each column's Caption becomes one combo entry, in column order.
        For Each dc As DataColumn In _MergeColumns.Columns
            Me.cboMerge.Items.Add(dc.Caption)
        Next
        ' Starting with no selection means the user's first pick raises SelectedIndexChanged.
        Me.cboMerge.SelectedIndex = -1
        'Max characters per SMS
        Me.txtBody.MaxLength = 160

    End Sub

    Private Sub cboMerge_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMerge.SelectedIndexChanged
        If Me.cboMerge.SelectedIndex > -1 Then
            Dim strStart As String
            ' Example: body "Hi there" with the caret at 3 and "Name" picked gives "Hi
            ' <<Name>>there", and the caret moves to 3 + 4 + 4 = 11, just after ">>".
            Dim intIdx As Int32 = Me.txtBody.SelectionStart
            strStart = Me.txtBody.Text.Substring(0, intIdx)
            Dim strEnd As String = Me.txtBody.Text.Substring(intIdx)
            Me.txtBody.Text = strStart & "<<" & Me.cboMerge.SelectedItem.ToString & ">>" & strEnd
            Me.txtBody.SelectionStart = intIdx + Me.cboMerge.SelectedItem.ToString.Length + 4
            Me.txtBody.Focus()
            ' Clearing the selection lets the same field be picked again; this re-raises the
            ' event, but the guard above skips it.
            Me.cboMerge.SelectedIndex = -1
        End If
    End Sub

    Private Sub cmdTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTemplate.Click
        Using o As New OpenFileDialog()
            o.AddExtension = True
            o.DefaultExt = "sms"
            o.Filter = "SMS files (*.sms)|*.sms"
            If o.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Using rdr As System.IO.StreamReader = System.IO.File.OpenText(o.FileName)
                    ' The file replaces the whole body; MaxLength limits only typed input, so
                    ' longer text loaded here is kept.
                    Me.txtBody.Text = rdr.ReadToEnd
                    rdr.Close()
                End Using
            End If
        End Using
    End Sub

    Private Sub txtBody_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBody.TextChanged
        ' The count includes merge tags as written, not the values they will become.
        Me.lblCount.Text = String.Format("At {0} of 160", Me.txtBody.Text.Length)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        _Message = Nothing
        ' Assigning Nothing to a Date gives Date.MinValue.
        _SendDate = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        _Message = Me.txtBody.Text
        _SendDate = CDate(Me.dtDOB.Value)
        Me.Cursor = Cursors.Default
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdSaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveTemplate.Click
        Using o As New SaveFileDialog()
            o.AddExtension = True
            o.DefaultExt = "sms"
            o.Filter = "SMS files (*.sms)|*.sms"
            If o.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' CreateText overwrites an existing file and writes UTF-8.
                Using w As System.IO.StreamWriter = System.IO.File.CreateText(o.FileName)
                    w.Write(Me.txtBody.Text)
                    w.Close()
                End Using
            End If
        End Using
    End Sub
End Class
