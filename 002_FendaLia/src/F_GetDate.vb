' A modal date-picker dialog that keeps the calendar's chosen date in a field, exposes it through
' SendDate, and closes with an OK or Cancel result.
Imports System.Data.Sql
#Region " System Resource Referrals "
Imports System.ComponentModel
Imports System.Globalization
#End Region
Public Class F_GetDate

    ''' <summary>
    ''' Set in calendar_DateChanged, and from the calendar's selection when OK is clicked.
    ''' </summary>
    Private _date As DateTime

    ''' <summary>
    ''' After Cancel this still holds the last date the calendar reported, or the default DateTime
    ''' if none was reported, so read it only after an OK result.
    ''' </summary>
    Public ReadOnly Property [SendDate] As DateTime
        Get
            Return Me._date
        End Get
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Reading SelectionStart here also captures the initially shown date when DateChanged
        ' never fired.
        Me._date = calendar.SelectionStart
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub calendar_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles calendar.DateChanged
        ' Only the start of a multi-day selection is kept.
        Me._date = e.Start
    End Sub
End Class
