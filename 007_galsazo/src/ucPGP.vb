''' <summary>
''' Panel that gathers a PGP user ID, public and private keyring paths and the extension choice;
''' _AddKey reads whatever the fields hold, so the browse buttons must have filled the read-only
''' path boxes before it is called.
''' </summary>
Public Class ucPGP
    Inherits System.Windows.Forms.UserControl

    Dim oData As New clsMarsData

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Builds one INSERT from the panel: KeyUserID gets a new CreateDataID value, KeyLocation joins
    ''' both paths with a pipe ("a.pkr" and "b.skr" become "a.pkr|b.skr"), PGPID holds the typed
    ''' user ID and PGPExt is 1 when checked, else 0; KeyPassword, KeySize and KeyType stay empty.
    ''' The result is what WriteData reports.
    ''' </summary>
    Public Function _AddKey(Optional ByVal nDestinationID As Integer = 99999) As Boolean
        Dim SQL As String
        Dim sCols As String
        Dim sVals As String

        sCols = "KeyUserID,KeyPassword,KeyLocation,KeySize,KeyType,DestinationID,PGPID,PGPExt"

        sVals = "'" & clsMarsData.CreateDataID("", "") & "','','" & _
        MarsCommon.SQLPrepare(Me.txtKeyLocation.Text & "|" & Me.txtSecring.Text) & _
        "','',''," & nDestinationID & ",'" & MarsCommon.SQLPrepare(Me.txtPGPUserID.Text) & _
        "'," & Convert.ToInt32(chkPGPExt.Checked)

        SQL = "INSERT INTO PGPAttr (" & sCols & ") VALUES (" & sVals & ")"

        If clsMarsData.WriteData(SQL, True, False) = True Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub cmdDbLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmdDbLoc.Click
        Dim ofs As OpenFileDialog = New OpenFileDialog
        Dim res As DialogResult

        With ofs
            .Title = "Select the public keyring file..."
            .Filter = "Public keyring files (*.pkr)|*.pkr|All files (*.*)|*.*"
            res = .ShowDialog

            ' Cancel keeps the earlier path; the box is read-only, so this dialog is the user's
            ' only way to set it.
            If res = Windows.Forms.DialogResult.Cancel Then Exit Sub

            txtKeyLocation.Text = .FileName
        End With
    End Sub

    Private Sub txtKeyLocation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles txtKeyLocation.TextChanged
        ' Removes any error mark from the box as soon as a new path arrives.
        Me.ep.SetError(sender, String.Empty)
    End Sub

    Private Sub cmdSec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmdSec.Click
        Dim ofs As OpenFileDialog = New OpenFileDialog
        Dim res As DialogResult

        With ofs
            .Title = "Select the private keyring file..."
            .Filter = "Private keyring files (*.skr)|*.skr|All files (*.*)|*.*"
            res = .ShowDialog

            If res = Windows.Forms.DialogResult.Cancel Then Exit Sub

            txtSecring.Text = .FileName
        End With
    End Sub

End Class
