' Declares the designer-generated half of the main form and two event-raising fields that other
' parts of this partial class can handle.
Imports System.ComponentModel
Imports System.Diagnostics.Eventing.Reader
Imports System.IO.Ports
Imports System.Management
Imports System.Security.AccessControl
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports Microsoft.Win32
Imports MeasurementProgram
Imports MeasurementProgram.clsApp
Imports MeasurementProgram.clsSensor
Imports BelveTia.BMSmartFixtureGlobal


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmHaupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because it is declared WithEvents, Handles clauses attach whenever this field is assigned.
    ''' </summary>
    Dim WithEvents PCD_Events As MeasurementProgram.ApplicationObjectEvents
    ''' <summary>
    ''' A Forms timer raises Tick on the UI thread, so its handlers may touch controls directly.
    ''' </summary>
    Dim WithEvents ResultsTimer As System.Windows.Forms.Timer

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
End Class
