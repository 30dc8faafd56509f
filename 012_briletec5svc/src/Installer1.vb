Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.ServiceProcess

<RunInstaller(True)> Public Class Installer1
    Inherits System.Configuration.Install.Installer

    'installs any services needed by your program
    Dim mServiceInstaller As ServiceInstaller = New ServiceInstaller
    Dim mProcessInstaller As ServiceProcessInstaller = New ServiceProcessInstaller

    'ServiceProcessInstaller manages common properties for all the services in your project
    'ServiceInstaller manages properties for an individual service in a service project

#Region " Component Designer generated code "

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

#End Region

    Private Sub initInstaller()
        mProcessInstaller.Account = ServiceAccount.User
        mServiceInstaller.StartType = ServiceStartMode.Automatic
        mServiceInstaller.ServiceName = "BRILETEC"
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
