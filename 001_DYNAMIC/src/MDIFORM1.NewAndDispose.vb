' Partial MDIFORM1 window declaring per-form fields (two notify icons, a timer, a tooltip, a busy
' flag); the constructor builds the designer controls and Dispose releases the designer component
' container before base cleanup.
Imports DYNAMIC.C1.Win.FlexGrid
Imports DYNAMIC.C1.Win.Ribbon
Imports System.Drawing.Printing
Imports Dormeto.DormetoDB
Imports System.Threading
Imports System.Net.Mail
Imports Dormeto.Report
Imports Dormeto.Converter
Imports Dormeto.Translation
Imports System.ComponentModel
Imports System.Management
Imports Dormeto.Logs
Imports C1.Win.Command
Imports Dormeto.DataFormat
Imports System.Data.Common

Partial Public Class MDIFORM1
    Inherits System.Windows.Forms.Form
#Region "Variabili"
    Private NotifyIcon As New System.Windows.Forms.NotifyIcon()
    Private _creaReportBusy As Boolean = False
    Public TrayIcon1 As System.Windows.Forms.NotifyIcon = New System.Windows.Forms.NotifyIcon()
    Private TimerDemo As New System.Windows.Forms.Timer
    Private gm As Integer ' ms counted by TimerDemo_Tick
    Private ToolTipStatus As New System.Windows.Forms.ToolTip

#End Region

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only when Disposing is True; on the finalizer path (False)
        ' managed objects may already be finalized, so they are skipped.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call comes last so the form's own teardown follows component release.
        MyBase.Dispose(Disposing)

    End Sub

End Class
