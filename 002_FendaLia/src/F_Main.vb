' Declares the designer half of the main ribbon form: its disposal override, the ribbon,
' status-bar, calendar and schedule controls, and the private fields that hold data objects and
' query state. Controls are declared WithEvents so that Handles clauses can bind event handlers to
' them.
Imports C1.Win.C1Ribbon
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1Schedule
Imports System.Data
Imports System.Data.Odbc
Imports System.Math
Imports System.Threading.Thread
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_Main
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit dispose (disposing True), not when called
        ' from finalization. The Nothing check covers a form whose designer created no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own handle and resources are released
        ' even when there is no container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from anywhere in the assembly. Reassigning a
    ''' WithEvents field moves its Handles bindings to the new object.
    ''' </summary>
    Friend WithEvents rbContactAppointment As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents pBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents tslCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents rbShowTagged As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbAddToGroup As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbMessageFilter As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbWishes As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents calDiary As System.Windows.Forms.MonthCalendar
    Friend WithEvents rbDiaryPrint As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbUsers As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rgMessageBank As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbMBView As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbMBAdd As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbMBDelete As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbMBEdit As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbStandardMessages As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rgCodes As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbEditCodes As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbEditProducts As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rtInteractions As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents rgInteraction As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbInteractionEdit As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbInteractionDelete As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents Schedule As C1.Win.C1Schedule.C1Schedule
    Friend WithEvents rgDiaryView As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbDiaryDay As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbDiaryWeek As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbDiaryMonth As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rgAccounts As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbAccountsPrint As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbDiaryList As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbAccountSummary As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rgInteractionsPrint As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbInteractionsPrint As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbDebtors As C1.Win.C1Ribbon.RibbonButton

    ''' <summary>
    ''' A class-level Dim is Private and starts as False.
    ''' </summary>
    Dim bLoading As Boolean

    ''' <summary>
    ''' None of these data fields is assigned here, so each stays Nothing until code sets it.
    ''' </summary>
    Private _Contacts As C_Data
    Private _TempContacts As C_Data
    Private _SMSInbox As C_Data
    Private _SMSSent As C_Data
    Private _Templates As C_Data
    Private _Categories As C_Data
    Private _Groups As C_Data
    Private _Diary As C_Data
    ''' <summary>
    ''' Until it is assigned, this holds Date's default value, 1/1/0001 00:00:00.
    ''' </summary>
    Private _DateFilter As Date

    Private _MessageBankCategories As C_Data
    Private _Interactions As C_Data
    ''' <summary>
    ''' The DataSet, table name and where-clause are Nothing until assigned.
    ''' </summary>
    Private _ds As DataSet
    Private _table As String
    Private _whereclause As String
    ''' <summary>
    ''' This field has no WithEvents, so the form cannot handle its events through Handles clauses.
    ''' </summary>
    Private SMS As C_SMSSender

End Class
