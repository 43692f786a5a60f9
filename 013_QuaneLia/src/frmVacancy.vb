' Declares one part of a partial form class derived from frmDrarovikMaint, holding
' designer-declared controls and per-instance fields.
Imports GarraRia.GeneralFunctions
Imports System.ComponentModel
Imports GarraRia.DataAccessObject
Imports LanveRix
Imports System.Net.Mail
Imports GetGot

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVacancy
    Inherits GarraRia.frmDrarovikMaint

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents txtORIGINAL_POST_REF As GarraRia.DrarovikTextBox
    Friend WithEvents lblORIGINAL_POST_REF As GarraRia.DrarovikLabel
    Friend WithEvents chkRE_ADVERTISEMENT As System.Windows.Forms.CheckBox
    Friend WithEvents lblRE_ADVERTISEMENT As GarraRia.DrarovikLabel

    ''' <summary>
    ''' Typed as Object, so calls through it are late-bound at run time.
    ''' </summary>
    Private UpdateClass As Object
    Dim mstrGridInterviewsId As String
    Dim CandidateCapture As Boolean
    ''' <summary>
    ''' Created by its initializer for every form instance.
    ''' </summary>
    Private DrarovikEnv As New LanveRix.DrarovikEnvironment
    Private eTeachServiceKeyDefault As String
    Private blGetGotEnabled As Boolean
    Private mstrData As String
    Private mstrRE_ADVERTISEMENT As String
End Class
