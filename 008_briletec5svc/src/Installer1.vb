Imports System.ComponentModel
Imports System.ServiceProcess
Imports System.Configuration.Install
''' <summary>
''' Registers the GALSAZO service with Windows when the assembly is installed with the .NET installer
''' tooling. initInstaller builds the process and service installers and adds them to Installers. It
''' runs before install, rollback and uninstall, so each of those actions has the installers to work
''' on. The service name set here must match the ServiceName set in briletec5svc.
''' </summary>
<RunInstaller(True)> Public Class Installer1
    Inherits System.Configuration.Install.Installer

#Region " Component Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


    'Installer overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer 
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

#End Region

    Private mServiceInstaller As New ServiceInstaller
    Private mProcessInstaller As New ServiceProcessInstaller

    Private Sub initInstaller()
        ' ServiceAccount.User runs the service under a user account, and the installer asks for
        ' that account's credentials during installation.
        mProcessInstaller.Account = ServiceAccount.User

        ' Automatic start means Windows launches the service at boot.
        mServiceInstaller.StartType = ServiceStartMode.Automatic
        mServiceInstaller.ServiceName = "GALSAZO"

        If Not Installers.Contains(mServiceInstaller) Then Installers.Add(mServiceInstaller)
        If Not Installers.Contains(mProcessInstaller) Then Installers.Add(mProcessInstaller)
    End Sub

    Private Sub Installer1_BeforeInstall(ByVal sender As Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles MyBase.BeforeInstall

        initInstaller()
    End Sub

    Private Sub Installer1_BeforeRollBack(ByVal sender As Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles MyBase.BeforeRollback

        initInstaller()
    End Sub

    Private Sub Installer1_BeforeUninstall(ByVal sender As Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles MyBase.BeforeUninstall
        initInstaller()
    End Sub
End Class
