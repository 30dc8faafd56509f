' Applies one of four visual themes to the main window and its open MDI child forms, and remembers
' the choice. When called with no theme, the stored theme name is read from the registry and
' mapped to an APPTHEMES value. The theme then picks a DotNetBar style and a background color.
' These go to the main form's bar manager, bubble bars and dock, are saved to the registry, and
' are then applied to each recognised child form. Any exception is swallowed by the empty Catch,
' so a failure part-way leaves the remaining steps unapplied.
Partial Public Class clsMarsUI
    Enum APPTHEMES
        None = 0
        Glass = 1
        XP = 2
        Corporate = 3
        Classic = 4
    End Enum
    Public Sub SetAppTheme(Optional ByVal theme As APPTHEMES = APPTHEMES.None)
        Try
            Dim col As Color
            Dim style As DevComponents.DotNetBar.eDotNetBarStyle
            Dim sTheme As String
            Dim oFrm As Form
            Dim oWin As frmWindow
            Dim oAdd As frmAddressBook
            Dim oCal As frmCalendarExplorer
            Dim oSm As frmSmartReport

            ' A stored name that matches none of the four cases leaves theme at None. The next
            ' Select then assigns nothing, so style keeps its default value, col stays
            ' Color.Empty, and "None" is saved back.
            If theme = APPTHEMES.None Then
                sTheme = ReadRegistry("AppTheme", "Glass")

                Select Case sTheme
                    Case "Glass"
                        theme = APPTHEMES.Glass
                    Case "XP"
                        theme = APPTHEMES.XP
                    Case "Corporate"
                        theme = APPTHEMES.Corporate
                    Case "Classic"
                        theme = APPTHEMES.Classic
                End Select
            End If

            Select Case theme

                Case APPTHEMES.XP
                    style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
                    col = Color.FromArgb(191, 215, 249)
                Case APPTHEMES.Corporate
                    style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
                    col = Color.FromArgb(246, 246, 241)
                Case APPTHEMES.Glass
                    style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
                    col = Color.FromArgb(188, 213, 246)
                Case APPTHEMES.Classic
                    style = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
                    col = Color.FromArgb(236, 233, 216)
            End Select

            oMain.DotNetBarManager1.Style = style
            oMain.BubbleBar.ButtonBackAreaStyle.BackColor = col
            oMain.BubbleBar.Refresh()
            oMain.dock.BubbleBar.ButtonBackAreaStyle.BackColor = col
            oMain.dock.BubbleBar.Refresh()
            oMain.dock.BackColor = col
            oMain.dock.Refresh()

            ' theme.ToString writes the enum member name, such as "XP", which is exactly the
            ' string the registry branch above matches on a later call with no argument.
            SaveRegistry("AppTheme", theme.ToString)

            ' Child forms are recognised by their lowercased Name, so a form with any other Name
            ' is left as it was. The smart report form gets only the bar style, not the color.
            For Each oFrm In oMain.MdiChildren
                Select Case oFrm.Name.ToLower
                    Case "frmwindow"
                        oWin = oFrm

                        oWin.DotNetBarManager1.Style = style
                        oWin.exSplitter.BackColor = col
                        oWin.exSplitter.Refresh()

                    Case "frmaddressbook"
                        oAdd = oFrm

                        oAdd.dtMan.Style = style
                        oAdd.ExpandableSplitter1.BackColor = col
                        oAdd.ExpandableSplitter1.Refresh()

                    Case "frmcalendarexplorer"
                        oCal = oFrm

                        oCal.dbman.Style = style
                        oCal.ExpandableSplitter1.BackColor = col
                        oCal.ExpandableSplitter2.BackColor = col

                        oCal.ExpandableSplitter1.Refresh()
                        oCal.ExpandableSplitter2.Refresh()
                    Case "frmsmartreport"
                        oSm = oFrm

                        oSm.dtMan.Style = style
                End Select
            Next
        Catch : End Try
    End Sub
End Class
