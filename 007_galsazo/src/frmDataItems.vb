Imports System.Data.SqlClient
Partial Public Class frmDataItems
    Inherits System.Windows.Forms.Form
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Set before ShowDialog and cleared only by cmdOK_Click; _GetDataItem reads it after ShowDialog
    ''' returns to decide between an empty string and the text box contents.
    ''' </summary>
    Dim UserCancel As Boolean
    Dim ep As New ErrorProvider

    ''' <summary>
    ''' Handed to frmEditDataItem before adding or editing; _GetDataItem overwrites it with its
    ''' eventID argument.
    ''' </summary>
    Public m_EventID As Integer = 99999

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    ''' <summary>
    ''' Opens the form as a modeless MDI child for browsing only: with the insert button and text
    ''' box disabled, cmdOK_Click skips its empty-text check and simply closes.
    ''' </summary>
    Public Sub ViewDataItems()
        Me.cmdAddWhere.Enabled = False
        Me.txtValue.Enabled = False
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.ShowInTaskbar = False
        Me.ControlBox = True
        Me.MaximizeBox = False
        Me.MdiParent = oMain

        LoadAll()

        Me.Show()
    End Sub

    ''' <summary>
    ''' Returns Nothing on any failure, including no matching item. Multiple mode joins every row's
    ''' first column, each followed by the separator; for rows "a" and "b" with separator ", " that
    ''' builds "a, b, " and the last separator is cut to give "a, b".
    ''' </summary>
    Public Function _GetDataItemValue(ByVal sName As String) As String
        ' Undoes the placeholder that cmdAddWhere_Click writes, so "<[d]Sales>" becomes "sales"
        ' before the name lookup.
        sName = sName.ToLower.Replace("<[d]", String.Empty).Replace(">", String.Empty)

        Dim SQL As String = "SELECT * FROM DataItems WHERE ItemName ='" & MarsCommon.SQLPrepare(sName) & "'"
        Dim Reader As ADODB.Recordset

        Reader = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            If Reader.EOF = False Then
                Dim oConData As ADODB.Connection
                Dim bMultiple As Boolean
                Dim oParse As New clsMarsParser
                Dim SQLQuery As String
                Dim ConString As String
                Dim sProvider As String
                Dim sDatasource As String
                Dim sPassword As String
                Dim sValue As String
                Dim sSep As String

                oConData = New ADODB.Connection
                bMultiple = False

                SQLQuery = oParse.ParseString(Reader("sqlquery").Value, False, False)
                ConString = Reader("constring").Value
                ' The stored connection text holds three parts split on "|"; they are passed in
                ' this order as the first three arguments of Connection.Open, so it must contain
                ' at least two "|" characters or the outer Catch returns Nothing.
                sProvider = ConString.Split("|")(0)
                sPassword = ConString.Split("|")(1)
                sDatasource = ConString.Split("|")(2)

                ' If either column is missing or null, the Catch falls back to single-value mode,
                ' even when allowmultiple had already been read as True.
                Try
                    bMultiple = Convert.ToBoolean(Reader("allowmultiple").Value)
                    sSep = Reader("multiplesep").Value
                    ' The lowercased "<crdcrlf>" token becomes a line break; the rest of the
                    ' separator is lowercased as well.
                    sSep = sSep.ToLower.Replace("<crdcrlf>", vbCrLf)
                Catch ex As Exception
                    bMultiple = False
                End Try

                ' The recordset is closed and then reused to run the item's own query on the
                ' outside connection.
                Reader.Close()

                oConData.Open(sProvider, sPassword, sDatasource, -1)

                Reader.Open(SQLQuery, oConData, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                If Reader.EOF = False Then
                    If bMultiple = False Then
                        ' Single mode keeps only the first column of the first row.
                        sValue = Reader(0).Value
                    Else
                        Do While Reader.EOF = False
                            sValue &= Reader(0).Value & sSep
                            Reader.MoveNext()
                        Loop
                    End If
                Else
                    ' Thrown so an empty result ends in the outer Catch and returns Nothing rather
                    ' than an empty string.
                    oConData.Close()
                    Throw New Exception("The data item did not return any value")
                End If

                If bMultiple = True Then

                    sValue = sValue.Substring(0, sValue.Length - sSep.Length)
                End If

                Reader.Close()
                oConData.Close()

                Return sValue
            End If
        Catch
            Return Nothing
        End Try

    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim oItem As frmEditDataItem = New frmEditDataItem
        Dim sValue As String


        oItem.m_eventID = Me.m_EventID

        sValue = oItem.AddDataItem()

        If Not sValue Is Nothing Then
            LoadAll()
        End If
    End Sub

    ''' <summary>
    ''' Each row's itemid goes into the Tag, which Edit and Remove read back as the key; an error
    ''' ends the loop silently and keeps the rows added so far.
    ''' </summary>
    Private Sub LoadAll()

        Dim oItem As ListViewItem
        Dim SQL As String
        Dim Reader As ADODB.Recordset

        SQL = "SELECT * FROM DataItems ORDER BY ItemName"

        Reader = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        lsvItems.Items.Clear()

        Try

            Do While Reader.EOF = False
                oItem = New ListViewItem

                oItem.Text = Reader("itemname").Value
                oItem.Tag = Reader("itemid").Value
                oItem.ImageIndex = 0

                lsvItems.Items.Add(oItem)

                Reader.MoveNext()
            Loop

            Reader.Close()

        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Reader.State = ADODB.ObjectStateEnum.adStateOpen Then Reader.Close()
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim oEdit As New frmEditDataItem
        Dim sValue As String
        Dim nID As Integer
        Try
            oEdit.m_eventID = Me.m_EventID
            ' SelectedItems(0) throws when nothing is selected, and the empty Catch then ignores
            ' the click.
            nID = lsvItems.SelectedItems(0).Tag

            sValue = oEdit.EditDataItems(nID)

            If sValue Is Nothing Then Exit Sub

            LoadAll()
        Catch : End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Dim nID As Integer = lsvItems.SelectedItems(0).Tag
            Dim SQL As String

            SQL = "DELETE FROM DataItems WHERE ItemID =" & nID

            ' The row is deleted by its ID and then removed from the list directly, without a
            ' reload.
            clsMarsData.WriteData(SQL, True, False)

            lsvItems.SelectedItems(0).Remove()
        Catch : End Try
    End Sub

    
    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        Try
            ' Appends the "<[d]name>" placeholder that _GetDataItemValue strips back off.
            txtValue.Text &= "<[d]" & lsvItems.SelectedItems(0).Text & ">"
        Catch : End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The check applies only while the text box is enabled, which ViewDataItems prevents.
        If (txtValue.Enabled = True And txtValue.Text.Length = 0) Then
            ep.SetError(txtValue, "Please select at least one data item")
            txtValue.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True

        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the form modally; any close but OK returns an empty string.
    ''' </summary>
    Public Function _GetDataItem(ByVal eventID As Integer) As String

        m_EventID = eventID

        LoadAll()

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then
            Return String.Empty
        Else
            Return Me.txtValue.Text
        End If

    End Function

    Private Sub frmDataItems_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Editions below 5 see the upgrade prompt and the form closes before it is shown.
        If gnEdition < 5 Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            Me.Close()
            Exit Sub
        End If

        FormatForWinXP(Me)
    End Sub
End Class
