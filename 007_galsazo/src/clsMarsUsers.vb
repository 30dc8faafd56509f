' Manages application users, domain (NT) users and the views each user is allowed. Every statement
' is SQL text, with string values passed through SQLPrepare, run by the shared clsMarsData.GetData
' and WriteData helpers. The delete methods remove a user row together with the UserColumns and
' UserView rows keyed by the same id. The two list methods fill a TreeView grouped by role,
' AddUser inserts or updates one user, and AssignView adds one UserView row.
Imports DevComponents.DotNetBar

Public Class clsMarsUsers
    ''' <summary>
    ''' Used only to dispose recordsets; queries and writes go through clsMarsData's shared methods.
    ''' </summary>
    Dim oData As New clsMarsData

    Enum enViewType
        ViewSingle = 0
        ViewPackage = 1
        ViewAutomation = 2
        ViewFolder = 3
        ViewSmartFolder = 4
        ViewEvent = 5
    End Enum


    ''' <summary>
    ''' The id is matched against DomainName in DomainAttr but against Owner and UserID in the other
    ''' two tables, so the one string clears rows in all three.
    ''' </summary>
    Public Sub DeleteNTUser(ByVal sUserID As String)
        Dim sCrit As String
        Dim SQL As String

        sCrit = " WHERE DomainName = '" & SQLPrepare(sUserID) & "'"

        SQL = "DELETE FROM DomainAttr " & sCrit

        clsMarsData.WriteData(SQL, True)

        SQL = "DELETE FROM UserColumns WHERE Owner = '" & SQLPrepare(sUserID) & "'"

        clsMarsData.WriteData(SQL)

        SQL = "DELETE FROM UserView WHERE UserID = '" & SQLPrepare(sUserID) & "'"

        clsMarsData.WriteData(SQL)

    End Sub

    ''' <summary>
    ''' Runs the same three deletes as DeleteNTUser, except that the first targets the application
    ''' users table by UserID.
    ''' </summary>
    Public Sub DeleteUser(ByVal sUserID As String)
        'delete user
        Dim sCrit As String
        Dim SQL As String

        sCrit = " WHERE UserID = '" & SQLPrepare(sUserID) & "'"

        SQL = "DELETE FROM BRILETECUsers " & sCrit

        clsMarsData.WriteData(SQL, True)

        SQL = "DELETE FROM UserColumns WHERE Owner = '" & SQLPrepare(sUserID) & "'"

        clsMarsData.WriteData(SQL)

        SQL = "DELETE FROM UserView WHERE UserID = '" & SQLPrepare(sUserID) & "'"

        clsMarsData.WriteData(SQL)

    End Sub

    ''' <summary>
    ''' Upserts one user: a lookup by UserID chooses an INSERT of all eight columns or an UPDATE of
    ''' the seven others. Both stamp LastModBy with gUser and LastModDate with the current time,
    ''' store the password only after Encrypt, and write AutoLogin as 1 or 0.
    ''' </summary>
    Public Function AddUser(ByVal sUserID As String, _
    ByVal sPassword As String, ByVal sFirstName As String, _
    ByVal sLastName As String, ByVal sRole As String, _
    ByVal AutoLogin As Boolean) As Boolean
        Dim SQL As String
        Dim sWhere As String
        Dim oRs As ADODB.Recordset
        Dim Field As String
        Dim Value As String
        Dim bAsg As Boolean

        sWhere = " WHERE UserID = '" & SQLPrepare(sUserID) & "'"

        SQL = "SELECT * FROM BRILETECUsers " & sWhere

        oRs = clsMarsData.GetData(SQL)

        ' If the lookup returns Nothing, nothing is written and the function ends returning False,
        ' the Boolean default.
        If Not oRs Is Nothing Then
            If oRs.EOF = True Then
                Field = "[UserID],[Password],[FirstName],[LastName],[UserRole]," & _
                "[LastModBy],[LastModDate],[AutoLogin]"


                Value = "'" & SQLPrepare(sUserID) & "','" & _
                SQLPrepare(Encrypt(sPassword, "qwer][po")) & "','" & _
                SQLPrepare(sFirstName) & "','" & _
                SQLPrepare(sLastName) & "','" & _
                SQLPrepare(sRole) & "','" & _
                SQLPrepare(gUser) & "','" & _
                ConDateTime(Date.Now) & "'," & _
                Convert.ToInt32(AutoLogin)

                SQL = "INSERT INTO BRILETECUsers (" & Field & ") VALUES (" & Value & ")"

            Else
                SQL = "[Password] = '" & SQLPrepare(Encrypt(sPassword, "qwer][po")) & "'," & _
                "[FirstName] = '" & SQLPrepare(sFirstName) & "'," & _
                "[LastName] = '" & SQLPrepare(sLastName) & "'," & _
                "[UserRole] ='" & SQLPrepare(sRole) & "'," & _
                "[LastModBy] = '" & SQLPrepare(gUser) & "'," & _
                "[LastModDate] = '" & ConDateTime(Date.Now) & "'," & _
                "[AutoLogin] = " & Convert.ToInt32(AutoLogin)

                SQL = "UPDATE BRILETECUsers SET " & SQL & sWhere
            End If

            oRs.Close()
            oData.DisposeRecordset(oRs)

            bAsg = clsMarsData.WriteData(SQL, True)

            ' Keeps at most one auto-login user: turning it on for user u1 clears it for every
            ' other UserID. bAsg then holds this write's result, so the return value reflects the
            ' clearing step rather than the insert or update.
            If AutoLogin = True Then
                SQL = "UPDATE BRILETECUsers SET AutoLogin = 0 WHERE UserID <> '" & SQLPrepare(sUserID) & "'"

                bAsg = clsMarsData.WriteData(SQL, True)
            End If

            Return bAsg
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the tree from DomainAttr as root, then distinct roles, then each role's DomainName
    ''' values, with one extra query per role. Image indexes 2, 0 and 1 and the Tags "Root", "Role"
    ''' and "UserID" mark the three levels. The earlier Clear makes Nodes(0) the new root.
    ''' </summary>
    Public Sub ListNTUsers(ByVal oTree As System.Windows.Forms.TreeView)
        Dim SQL As String
        Dim oChild As TreeNode
        Dim oRoot As TreeNode
        Dim oParent As TreeNode
        Dim oRs As ADODB.Recordset
        Dim oUsers As ADODB.Recordset

        SQL = "SELECT DISTINCT UserRole FROM DomainAttr"

        oRs = clsMarsData.GetData(SQL)

        oTree.Nodes.Clear()

        oRoot = oTree.Nodes.Add("NT Users")
        oRoot.Tag = "Root"
        oRoot.ImageIndex = 2
        oRoot.SelectedImageIndex = 2

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                oParent = New TreeNode

                oParent.Text = oRs("userrole").Value
                oParent.ImageIndex = 0
                oParent.SelectedImageIndex = 0
                oParent.Tag = "Role"

                SQL = "SELECT DomainName FROM DomainAttr WHERE UserRole ='" & _
                SQLPrepare(oParent.Text) & "'"

                oUsers = clsMarsData.GetData(SQL)

                If Not oUsers Is Nothing Then

                    Do While oUsers.EOF = False
                        oChild = New TreeNode

                        oChild.Text = oUsers("domainname").Value
                        oChild.ImageIndex = 1
                        oChild.SelectedImageIndex = 1
                        oChild.Tag = "UserID"

                        oParent.Nodes.Add(oChild)
                        oUsers.MoveNext()
                    Loop

                    oUsers.Close()
                End If
                oRoot.Nodes.Add(oParent)

                oRs.MoveNext()
            Loop
            oRs.Close()
        End If
        oData.DisposeRecordset(oRs)
        oData.DisposeRecordset(oUsers)

        oTree.Nodes(0).ExpandAll()
    End Sub

    ''' <summary>
    ''' Uses the same layout as ListNTUsers but reads the application users table. The fixed
    ''' administrator UserID is excluded from both queries, so a role held only by that account gets
    ''' no node.
    ''' </summary>
    Public Sub ListUsers(ByVal oTree As System.Windows.Forms.TreeView)
        Dim SQL As String
        Dim oChild As TreeNode
        Dim oRoot As TreeNode
        Dim oParent As TreeNode
        Dim oRs As ADODB.Recordset
        Dim oUsers As ADODB.Recordset

        SQL = "SELECT DISTINCT UserRole FROM BRILETECUsers WHERE UserID <> 'BRILETECAdmin'"

        oRs = clsMarsData.GetData(SQL)

        oTree.Nodes.Clear()

        oRoot = oTree.Nodes.Add("BRILETEC Users")
        oRoot.Tag = "Root"
        oRoot.ImageIndex = 2
        oRoot.SelectedImageIndex = 2

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                oParent = New TreeNode

                oParent.Text = oRs("userrole").Value
                oParent.ImageIndex = 0
                oParent.SelectedImageIndex = 0
                oParent.Tag = "Role"

                SQL = "SELECT UserID FROM BRILETECUsers WHERE UserRole ='" & SQLPrepare(oParent.Text) & "'" & _
                " AND UserID <> 'BRILETECAdmin'"

                oUsers = clsMarsData.GetData(SQL)

                If Not oUsers Is Nothing Then

                    Do While oUsers.EOF = False
                        oChild = New TreeNode

                        oChild.Text = oUsers("userid").Value
                        oChild.ImageIndex = 1
                        oChild.SelectedImageIndex = 1
                        ' Unlike the NT list, the Tag carries the id after a prefix, e.g.
                        ' "UserID:u1".
                        oChild.Tag = "UserID:" & oUsers("userid").Value

                        oParent.Nodes.Add(oChild)
                        oUsers.MoveNext()
                    Loop

                    oUsers.Close()
                End If
                oRoot.Nodes.Add(oParent)

                oRs.MoveNext()
            Loop
            oRs.Close()
        End If

        oData.DisposeRecordset(oRs)
        oData.DisposeRecordset(oUsers)

        oTree.Nodes(0).ExpandAll()
    End Sub

    ''' <summary>
    ''' sType picks the column that receives nID, and the row gets a fresh ViewID from CreateDataID.
    ''' For example, ViewPackage with nID 12 inserts the ViewID, the UserID and 12 into PackID.
    ''' </summary>
    Public Sub AssignView(ByVal nID As Integer, ByVal sUserID As String, ByVal sType As enViewType)
        Dim SQL As String
        Dim Value As String
        Dim Field As String
        Dim sCol As String

        Select Case sType
            Case enViewType.ViewSingle
                sCol = "ReportID"
            Case enViewType.ViewPackage
                sCol = "PackID"
            Case enViewType.ViewAutomation
                sCol = "AutoID"
            Case enViewType.ViewFolder
                sCol = "FolderID"
            Case enViewType.ViewSmartFolder
                sCol = "SmartID"
            Case enViewType.ViewEvent
                sCol = "EventID"
        End Select

        Field = "ViewID,UserID," & sCol & ""
        Value = clsMarsData.CreateDataID & ",'" & SQLPrepare(sUserID) & "'," & nID

        SQL = "INSERT INTO UserView (" & Field & ") VALUES (" & Value & ")"

        clsMarsData.WriteData(SQL, True)

    End Sub
End Class
