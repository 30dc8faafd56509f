Imports System.ServiceProcess
Imports System.ComponentModel
Imports System.Configuration.Install

<System.ComponentModel.RunInstaller(True)> Public Class SvcInstaller
    Inherits System.Configuration.Install.Installer
    Private mServiceInstaller As New ServiceProcess.ServiceInstaller

    Private mProcessInstaller As New ServiceProcess.ServiceProcessInstaller

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

    Private Sub initInstaller()
        With mProcessInstaller
            .Account = ServiceAccount.LocalSystem
        End With

        With mServiceInstaller
            .StartType = ServiceStartMode.Automatic
            .ServiceName = "BRILETEC Monitor"
        End With

        If Not Installers.Contains(mServiceInstaller) Then Installers.Add(mServiceInstaller)
        If Not Installers.Contains(mProcessInstaller) Then Installers.Add(mProcessInstaller)
    End Sub

    Private Sub Installer1_BeforeInstall(ByVal sender As System.Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles Me.BeforeInstall
        initInstaller()
    End Sub

    Private Sub Installer1_BeforeRollBack(ByVal sender As System.Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles Me.BeforeRollback

        initInstaller()

    End Sub

    Private Sub Installer1_BeforeUninstall(ByVal sender As System.Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles Me.BeforeUninstall

        initInstaller()

    End Sub
End Class
