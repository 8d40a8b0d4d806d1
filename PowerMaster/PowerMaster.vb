' Partial form class holding designer-declared controls (menu items, a list box, a group box and
' an apply button) together with form-level fields for display modes, units, callsign values,
' firmware version, a port-closing flag, a receive counter, the last sent message and a file
' writer. Dispose releases the designer component container before the base form disposes.
Imports System.IO
Imports System.IO.Ports
Imports WindowsControlLibrary1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PowerMaster
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only runs on explicit disposal, not the finalizer path, and skips the container when it
        ' was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs in every case, so the form's own resources are released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles attach to these controls' events.
    ''' </summary>
    Friend WithEvents CouplerSelectionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label6 As Label
    Friend WithEvents CouplerSelection As ListBox
    Friend WithEvents CouplerSelectionGroup As GroupBox
    Friend WithEvents CouplerSelectionApply As Button
    Friend WithEvents HelpToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents KeepPowerMasterOnTopToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FirmwareUpdateToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MeterDisplayResetToolStripMenuItem As ToolStripMenuItem

#Region "Variables"
    Dim highpwr_vector_index As Integer
    Dim amp_disable_relay As Integer
    Dim alarm_relay_polarity As Integer
    Dim pwr_dispmode As Integer
    Dim callsign As String
    Dim callsign_temp As String
    Dim callsign_display As Integer
    Dim callsign_display_temp As Integer
    Dim pwrunit As Integer
    Dim swrunit As Integer
    Dim fw_version As Integer
    Dim port_closing As Boolean
    Dim RXCnt As Integer
    Dim LastSentMessage As String
#End Region
#Region "Helper Functions"
#End Region
    Dim file_writer As StreamWriter
End Class
