Imports Material
Imports belraLor.wsvcIxrovio

Public Class frmUpdate

    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    ' Constants needed for manipulating TreeView checkboxes
    Public Const TVIF_STATE As Integer = 8
    ''' <summary>
    ''' This is 0xF000, the state-image bits of a tree item. Setting state 0 under this mask clears
    ''' the checkbox image.
    ''' </summary>
    Public Const TVIS_STATEIMAGEMASK As Integer = 61440
    Public Const TV_FIRST As Integer = 4352
    Public Const TVM_SETITEM As Integer = TV_FIRST + 63

    ' TVITEM Structure Declaration
    ' Structures needed for manipulating TreeView checkboxes
    Public Structure TVITEM
        ''' <summary>
        ''' The fields must stay in the native TVITEM order, because StructureToPtr copies them into
        ''' the buffer in declaration order.
        ''' </summary>
        Public mask As Int32
        Public hItem As IntPtr
        Public state As Int32
        Public stateMask As Int32
        Public lpszText As String
        Public cchTextMax As Int32
        Public iImage As Int32
        Public iSelectedImage As Int32
        Public cChildren As Int32
        Public lParam As IntPtr
    End Structure

    ' Stores keycodes for programs which, by the end of the update process, have material updates
    Private _updatedProgramCodes As String = ""

    ' Each time form is opened, initalize the form to reflect the question sets the user already has
    Private Sub frmUpdate_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        ' Reset the treeview
        populateKnownRevisions()

    End Sub

    ' Check selected root programs and store the program codes in the application settings
    Private Sub tvPrograms_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvPrograms.AfterCheck

        ' We want to store the codes of the programs checked (root nodes only), not the revision of material
        Dim checkedPrograms As ArrayList = New ArrayList
        For Each roots As TreeNode In tvPrograms.Nodes
            If roots.Checked Then
                Dim program As Material.cProgram = roots.Tag
                checkedPrograms.Add(program.code)
            End If
        Next

        ' Store
        My.Settings.updatePrograms = String.Join(",", checkedPrograms.ToArray)
        My.Settings.Save()

    End Sub

    ' Close everythang
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ' ========================================================================
    '
    '   Update any checked items.
    ' 
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        ' Record what program material revisions are updated during the process
        _updatedProgramCodes = ""

        ' Disable interface elements during material updates!
        btnUpdate.Enabled = False
        btnClose.Enabled = False
        tvPrograms.Enabled = False
        tvPrograms.BackColor = Color.FromArgb(240, 240, 240)
        ' This lets the disabled look paint before the blocking service calls start.
        Application.DoEvents()

        ' Start the wsvcIxrovio service
        Dim service As wsvcIxrovioSoapClient
        Try
            service = New wsvcIxrovioSoapClient
            ' Ping first, so an unreachable service is reported on its own and the controls are
            ' re-enabled before leaving.
            service.ping()
            service.Close()
        Catch ex As Exception
            MsgBox("Can'ty seem to contact the IXROVIO server." & vbCrLf & ex.Message, vbExclamation, "Internet connected?")
            tvPrograms.BackColor = Color.White
            tvPrograms.Enabled = True
            btnUpdate.Enabled = True
            btnClose.Enabled = True
            Exit Sub
        End Try

        ' User is expected to have checked at least node in the treeview
        Try
            Dim atLeastOneNodeChecked As Boolean = False
            For Each roots As TreeNode In tvPrograms.Nodes
                If roots.Checked Then
                    ' An exception for one program stops the remaining programs. It is reported
                    ' below, and the controls are still restored afterwards.
                    updateProgram(roots.Tag)
                    atLeastOneNodeChecked = True
                End If
            Next
            If Not atLeastOneNodeChecked Then MsgBox("Make sure you check at least one Quiz Program in the treeview for which to retrieve updates.", vbExclamation, "No Quiz Program(s) selected")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "An error occurred while looking for updates")
        End Try

        ' Enable interface elements if updates finished!
        tvPrograms.BackColor = Color.White
        tvPrograms.Enabled = True
        btnUpdate.Enabled = True
        btnClose.Enabled = True

        ' Repopulate the revision trees
        populateKnownRevisions()

    End Sub

    ' ========================================================================
    '
    '   Clear all material.
    ' 
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        ' Verify they want to clear ALL programs question sets.
        If _
            MsgBox( _
                "Clearing all question set revisions is typically done at the end/beginning of a season." & vbCrLf & vbCrLf & _
                "Are you sure you want to remove all question set revisions for all programs from this computer?", _
                vbCritical Or vbOKCancel Or vbQuestion, "Delete all question sets?" _
            ) = vbCancel _
        Then
            Exit Sub
        End If

        ' Delete all material
        Dim diMaterial As New IO.DirectoryInfo("./resources")
        ' This matches the files written by updateProgram for every program, not just the checked
        ' ones.
        For Each file As IO.FileInfo In diMaterial.EnumerateFiles("material*.*.xml")
            file.Delete()
        Next

        ' Update the list
        populateKnownRevisions()

    End Sub

    ' ========================================================================

    ' Remove the checkbox from a TreeNode
    Private Sub treeViewRemoveCheckboxes(ByRef tv As TreeView, ByRef tvn As TreeNode)

        Dim tvi As New TVITEM
        tvi.hItem = tvn.Handle
        tvi.mask = TVIF_STATE
        tvi.stateMask = TVIS_STATEIMAGEMASK
        tvi.state = 0

        Dim lp As IntPtr = Runtime.InteropServices.Marshal.AllocHGlobal(System.Runtime.InteropServices.Marshal.SizeOf(tvi))
        System.Runtime.InteropServices.Marshal.StructureToPtr(tvi, lp, False)

        ' SendMessage returns only after the tree has handled the item, so the buffer is freed
        ' straight afterwards.
        SendMessage(tv.Handle, TVM_SETITEM, IntPtr.Zero, lp)
        System.Runtime.InteropServices.Marshal.FreeHGlobal(lp)

    End Sub

    ' Populates a TreeView structure with all program Material.
    Private Sub populateKnownRevisions()

        ' Simply clear everything since saving history by datetime (i.e. Date Created) anyway
        tvPrograms.Nodes.Clear()

        ' Each root is a program grouping
        For i = 0 To cPrograms.programs.Count - 1

            ' Get following program
            Dim program As cProgram = cPrograms.programs.ElementAtOrDefault(i)

            ' Create a root program node
            Dim nodeProgram As TreeNode = New TreeNode(program.name)
            ' Checked is set before the node is added to the tree, so AfterCheck does not fire
            ' here and overwrite the saved program list while the tree is only partly built.
            nodeProgram.Checked = ("," & My.Settings.updatePrograms & ",").Contains("," & program.code & ",")
            nodeProgram.Tag = program
            tvPrograms.Nodes.Add(nodeProgram)

            ' Add each saved revision (for the current program) to the tree
            Dim savedRevisions As SortedList(Of DateTime, cRevision) = cMaterial.revisions("material" & program.materialSuffix & ".*.xml", "./resources")
            ' The SortedList is ascending by DateTime, so walking it backwards lists the newest
            ' revision first.
            For r As Integer = savedRevisions.Count - 1 To 0 Step -1

                ' Get revision information
                Dim revision As _
                    cRevision = savedRevisions(savedRevisions.Keys(r))

                ' Create a node for the revision
                Dim nodeRevision As TreeNode = _
                    New TreeNode(revision.name)
                nodeProgram.Nodes.Add(nodeRevision)
                ' The revision node must already be in the tree, because a TreeNode has no native
                ' handle until it belongs to one. Clearing the state image removes only this
                ' node's checkbox, so only root programs stay checkable.
                treeViewRemoveCheckboxes(tvPrograms, nodeRevision)
                ' Revisions of programs that received files in the last update run are shown in
                ' green. The list is reset at the start of each run.
                If ("," & _updatedProgramCodes & ",").Contains("," & program.code & ",") Then
                    nodeRevision.ForeColor = Color.FromArgb(0, 112, 0)
                End If

                ' Create a node to display revision number/date
                Dim nodeRevNum As TreeNode = New TreeNode("Release date: " & revision.revision)
                ' 8.25 pt keeps the detail lines smaller than the 12 pt tree font.
                nodeRevNum.NodeFont = New System.Drawing.Font(tvPrograms.Font.FontFamily, 8.25)
                nodeRevision.Nodes.Add(nodeRevNum)
                treeViewRemoveCheckboxes(tvPrograms, nodeRevNum)

                ' Create a node to display the revision's creation date
                Dim dtCreated As DateTime = IO.File.GetCreationTime(revision.filePath)
                Dim nodeAge As TreeNode = New TreeNode("Download date: " & dtCreated)
                nodeAge.NodeFont = New System.Drawing.Font(tvPrograms.Font.FontFamily, 8.25)
                nodeRevision.Nodes.Add(nodeAge)
                treeViewRemoveCheckboxes(tvPrograms, nodeAge)

            Next

            ' Expand the program to most recent revision
            nodeProgram.Expand()

        Next

    End Sub

    ' ========================================================================

    ' Attempts to download ALL program material.
    Private Sub updateProgram(ByVal program As cProgram)

        ' Connect to ixrovio and get material for the current program.
        Dim service As New wsvcIxrovioSoapClient
        Dim atyMaterialCatalog As ArrayOfAnyType = _
            service.requestMaterialCatalog(program.code)

        ' Process each bit of material
        For Each materialName As String In atyMaterialCatalog
            Dim xml As String = _
                service.requestMaterial(program.code, materialName).Replace(vbLf, vbCrLf).Replace(vbLf & vbLf, vbLf)
            ' An empty response writes no file and is not counted as an update.
            If xml <> "" Then

                ' Save the new material (in whatever format it comes as)!
                Dim resourcesDir As String = IO.Path.GetFullPath("./resources").TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
                Dim materialPath As String = IO.Path.GetFullPath(IO.Path.Combine(resourcesDir, "material" & program.materialSuffix & "." & materialName.Replace("/", "") & ".xml"))
                ' The trailing separator on resourcesDir makes a sibling folder such as
                ' "resources2" fail this prefix test. Any name resolving outside resources is
                ' skipped rather than written.
                If Not materialPath.StartsWith(resourcesDir, StringComparison.OrdinalIgnoreCase) Then Continue For
                ' False overwrites any existing file with the same revision name.
                Dim sw As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(materialPath, False)
                sw.Write(xml)
                sw.Close()

                ' Store what program material this was coming from
                If _updatedProgramCodes <> "" Then _updatedProgramCodes &= ","
                _updatedProgramCodes &= program.code

            End If
        Next
        service.Close()

    End Sub

End Class
