' Partial main form class that disposes its designer component container and declares the state
' the form keeps: loaded modules, user preferences, dashboard groups, ribbon screens and an
' employee diary view.
Imports GarraRia
Imports GarraRia.Helpers
Imports GarraRia.TimeTracking
Imports GarraRia.Modules
Imports GarraRia.Business
Imports GarraRia.Structs
Imports GarraRia.Data
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinSchedule

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not during finalization, and the
        ' container is checked because it stays Nothing when the designer created no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed in every case, so its window handle and controls are released
        ' whether or not components existed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Variables"

    Public Event GridRowSelected As GridRowSelectedEventHandler
    Private DrarovikEnv As DrarovikEnvironment
    Private isHESAOnly As Boolean
    Public empId As String

    ''' <summary>
    ''' Modules are looked up by string key, so each key maps to at most one module.
    ''' </summary>
    Private moduleList As Dictionary(Of String, IDrarovikModule)

    'Personal preferences
    Private userPrefs As Preferences
    'Selected config used on login
    Private selectedConfig As String

    ''' <summary>
    ''' Dashboard explorer-bar groups are looked up by string key, kept apart from the employee id
    ''' held alongside.
    ''' </summary>
    Private dashboardItems As Dictionary(Of String, UltraExplorerBarGroup)
    Private dashboardEmpId As String

    Private hasAccessToEmployeeSearch As Boolean

    ''' <summary>
    ''' Ribbon screens are likewise looked up by string key.
    ''' </summary>
    Private ribbonScreenFactory As Dictionary(Of String, RibbonScreen)
    Private mModulesRibbon As ModulesRibbon
    Private mHRRecordRibbon As HRRecordRibbon
    Private mQueriesRibbon As QueriesRibbon

    Private selectedEmployeeDiary As UltraMonthViewMulti

#End Region

End Class
