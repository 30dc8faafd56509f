Imports System.Data.OleDb
Imports DevComponents.DotNetBar
Partial Public Class frmSystemMonitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each helper object is created once with the form and kept for its lifetime, so any state it
    ''' holds is shared by every handler on this screen.
    ''' </summary>
    Dim oData As New clsMarsData
    Dim oUI As New clsMarsUI
    ''' <summary>
    ''' One ErrorProvider serves the whole form, and it can attach a separate error message to each
    ''' control it is given.
    ''' </summary>
    Dim ep As New ErrorProvider
    Dim oSchedule As New clsMarsScheduler
    ''' <summary>
    ''' Starts False for every new instance of the form.
    ''' </summary>
    Dim IsLoaded As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first, so every WithEvents control field exists and is wired
    ''' before any other code on the form touches it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Uses the standard Windows Forms disposal pattern: the designer container is released only on
    ''' an explicit Dispose, where disposing is True, and not during finalisation.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so components is read only when disposing is True, and a form
        ' with no designer components skips the call.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Form call always runs, whichever branch was taken, so the form's own resources
        ' and child controls are released too.
        MyBase.Dispose(disposing)
    End Sub

End Class
