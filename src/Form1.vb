' Drives a running Solid Edge session over COM from a small tool window. On load it connects and
' registers an OLE message filter, and it saves and restores the window position in settings.
' Buttons save the current selection under a named key in SelDir and the list box, and can reload
' or invert a selection. Other buttons walk the assembly tree recursively to hide, show, activate
' or select occurrences whose file name contains the text in tbStdPartFolderName. Tree-changing
' actions are wrapped in StartDo and EndDo, which turn screen updating and interactivity off
' before the walk and back on afterwards.
Imports System
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Public Class Form1
    ''' <summary>
    ''' Set by SEconnect on load and cleared on closing. Every handler uses it without a null check,
    ''' so the connection must exist before any button is used.
    ''' </summary>
    Public MySE As SolidEdgeFramework.Application
    ''' <summary>
    ''' Maps each list box entry text to the list of objects captured by bSaveSel_Click. Keys are
    ''' added and removed together with the list box items, so an item's text always finds its list.
    ''' </summary>
    Public SelDir As New Dictionary(Of String, Object)

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' If SEconnect fails, the process exits, so the filter and the settings are only used once
        ' a Solid Edge object exists.
        SEconnect()
        OleMessageFilter.Register()
        Me.Top = My.Settings.Top
        Me.Left = My.Settings.Left
    End Sub
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' EndDo runs first so Solid Edge gets screen updating and interactivity back on closing.
        ' The filter is revoked last, after the COM reference is dropped.
        EndDo()
        My.Settings.Top = Me.Top
        My.Settings.Left = Me.Left
        MySE = Nothing
        OleMessageFilter.Revoke()
    End Sub

    Private Sub bSaveSel_Click(sender As Object, e As EventArgs) Handles bSaveSel.Click
        Dim sel2Merk As New List(Of Object)

        ' The select set is indexed from 1 to Count. With nothing selected, the loop does not run
        ' and an empty list is stored.
        For iC As Integer = 1 To MySE.ActiveSelectSet.Count
            sel2Merk.Add(MySE.ActiveSelectSet(iC))
        Next

        Dim name As String = tName.Text
        ' An empty name defaults to "Auswahl". For example, "Welle" with 3 selected parts gives
        ' "Welle ( 3 Teile - <Now as text> )".
        If name = "" Then name = "Auswahl"

        ' The same name and part count saved twice within the same second of Now give the same key:
        ' the later selection replaces the earlier one under its single list entry.
        Dim selKey As String = name + " ( " + sel2Merk.Count.ToString + " Teile - " + CStr(Now) + " )"
        SelDir(selKey) = sel2Merk
        If Not ListBox1.Items.Contains(selKey) Then ListBox1.Items.Add(selKey)
    End Sub

    Private Sub bLoadSel_Click(sender As Object, e As EventArgs) Handles bLoadSel.Click
        ' With no list entry chosen, nothing happens.
        If IsNothing(ListBox1.SelectedItem) Then Exit Sub
        Dim ASMdoc As SolidEdgeAssembly.AssemblyDocument = Nothing
        Try
            ' A part, not an assembly, fails this cast here, so its message is shown below.
            ASMdoc = MySE.ActiveDocument
            ' Unchecked clears the current selection first. Checked adds the saved objects to
            ' whatever is already selected.
            If cbAdd.Checked = False Then
                ASMdoc.SelectSet.RemoveAll()
            End If
            ' Display is suspended while items are added. ResumeDisplay in Finally runs even after
            ' an error, including one raised before this line.
            MySE.ActiveSelectSet.SuspendDisplay()

            ' The item text is the same key bSaveSel_Click stored in SelDir.
            Dim POccs As List(Of Object) = SelDir(ListBox1.SelectedItem.ToString)
            For Each POcc As Object In POccs
                MySE.ActiveSelectSet.Add(POcc)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' ASMdoc stays Nothing when the cast failed, so the pathfinder is resumed only for an
            ' assembly.
            If ASMdoc IsNot Nothing Then ASMdoc.UpdatePathfinder(SolidEdgeAssembly.AssemblyPathfinderUpdateConstants.seResume)
            MySE.ActiveSelectSet.ResumeDisplay()
            MySE.StartCommand(SolidEdgeFramework.SolidEdgeCommandConstants.sePartSelectCommand)
        End Try
    End Sub
    Private Sub SEconnect()
        Try
            ' GetObject with no path attaches to an instance that is already running; it does not
            ' start one. Reading ActiveDocument makes the Try also fail when no document is open,
            ' so both cases reach the message and exit.
            MySE = GetObject(, "Solidedge.Application")
            Dim SEdoc As Object = MySE.ActiveDocument
        Catch ex As Exception
            MsgBox("Solid Edge nicht gestartet oder keine Datei geladen! Daher wird dieses Macro beendet.", , Me.Text)
            Environment.Exit(0)
        End Try
    End Sub
    Function StartDo()
        ' StartDo always returns True. Errors while checking the document type or updating the
        ' pathfinder are skipped.
        On Error Resume Next
        StartDo = True
        If MySE.ActiveDocument.Type = SolidEdgeConst.DocumentTypeConstants.igAssemblyDocument Then
            'STARTEN im Pathfinder
            MySE.ActiveDocument.UpdatePathfinder(3)
        Else
        End If
        ' After this line, a failure to switch off screen updating or interactivity raises to the
        ' caller.
        On Error GoTo 0
        MySE.Application.ScreenUpdating = False
        MySE.Interactive = False
    End Function

    Private Sub bSelDelete_Click(sender As Object, e As EventArgs) Handles bSelDelete.Click
        Try
            ' The key and the list item are removed together. With no item chosen, SelectedItem is
            ' Nothing, and the resulting exception is swallowed.
            SelDir.Remove(ListBox1.SelectedItem.ToString)
            ListBox1.Items.Remove(ListBox1.SelectedItem)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub bInvert_Click(sender As Object, e As EventArgs) Handles bInvert.Click
        MySE.ActiveSelectSet.SuspendDisplay()
        Dim tmpset As New List(Of Object)
        ' The current selection is copied, everything is selected, then the copied objects are
        ' removed. For example, 5 occurrences with 2 selected become 5 after AddAll and 3 after
        ' removal.
        For iC As Integer = 1 To MySE.ActiveSelectSet.Count
            tmpset.Add(MySE.ActiveSelectSet(iC))
        Next
        MySE.ActiveSelectSet.AddAll()
        For Each obj As Object In tmpset
            MySE.ActiveSelectSet.Remove(obj)
        Next
        MySE.ActiveSelectSet.ResumeDisplay()
        MySE.StartCommand(SolidEdgeFramework.SolidEdgeCommandConstants.sePartSelectCommand)
    End Sub

    Private Sub bHideAll_Click(sender As Object, e As EventArgs) Handles bHideAll.Click
        If StartDo() = False Then Exit Sub
        ' Matching parts are hidden. Subassembly occurrences keep their own visibility because
        ' VisibleShow is False, and activation is untouched.
        SEPartVisibleOrActiv(MySE.ActiveDocument, True, False, False, True, False)
        EndDo()
    End Sub
    Private Sub bShowAll_Click(sender As Object, e As EventArgs) Handles bShowAll.Click
        If StartDo() = False Then Exit Sub
        ' VisibleShow is True here, so subassembly occurrences are made visible too, along with
        ' matching parts.
        SEPartVisibleOrActiv(MySE.ActiveDocument, True, True, False, True, True)
        EndDo()
    End Sub
    ''' <summary>
    ''' Visibility goes down through SubOccurrences via SEPartVisibleSubOcc; activation goes through
    ''' each subassembly's own document via SEPartActivSubOcc. Only part occurrences whose file name
    ''' contains the filter text, ignoring case, are changed. For example, "norm" matches
    ''' "C:\Norm\Schraube.par".
    ''' </summary>
    Function SEPartVisibleOrActiv(Assy As Object, Optional Visible As Boolean = True, Optional VisibleTrue As Boolean = True, Optional Activ As Boolean = True, Optional ActivTrue As Boolean = True, Optional VisibleShow As Boolean = True)
        ' Any error ends the whole walk with a message; occurrences after the failing one keep
        ' their state.
        On Error GoTo ErrorMessage

        For Each PartOcc In Assy.Occurrences
            If PartOcc.Subassembly = True Then
                If Visible Then
                    If VisibleShow Then
                        PartOcc.Visible = VisibleTrue
                    End If
                    Call SEPartVisibleSubOcc(PartOcc, Visible, VisibleTrue, VisibleShow)
                End If
                If Activ Then
                    Call SEPartActivSubOcc(PartOcc.OccurrenceDocument, Activ, ActivTrue)
                End If
            Else
                If InStr(PartOcc.PartFileName.ToLower, tbStdPartFolderName.Text.ToLower) > 0 Then
                    If Visible Then
                        PartOcc.Visible = VisibleTrue
                    End If
                    If Activ Then
                        PartOcc.Activate = ActivTrue
                    End If
                End If
            End If
        Next
        Exit Function

ErrorMessage:
        MsgBox("Unbehandelter Fehler: " + Err.Description)
        On Error Resume Next
    End Function
    Function SEPartVisibleSubOcc(Part As Object, Optional Visible As Boolean = True, Optional VisibleTrue As Boolean = True, Optional VisibleShow As Boolean = True)
        On Error GoTo ErrorMessage

        ' Each recursive call has its own error handler. An error shows a message and ends only
        ' that level, and the caller's loop carries on with the next sub-occurrence.
        For Each PartSubOcc In Part.SubOccurrences
            If PartSubOcc.Subassembly = True Then
                If VisibleShow Then
                    PartSubOcc.Visible = VisibleTrue
                End If
                Call SEPartVisibleSubOcc(PartSubOcc, Visible, VisibleTrue, VisibleShow)
            Else
                If InStr(PartSubOcc.SubOccurrenceFileName.ToLower, tbStdPartFolderName.Text.ToLower) > 0 Then
                    If Visible Then
                        PartSubOcc.Visible = VisibleTrue
                    End If
                End If
            End If
        Next
        Exit Function

ErrorMessage:
        MsgBox("Unbehandelter Fehler: " + Err.Description)
        On Error Resume Next
    End Function
    Function SEPartActivSubOcc(Assy As Object, Optional Activ As Boolean = True, Optional ActivTrue As Boolean = True)
        On Error GoTo ErrorMessage

        ' Activation recurses through OccurrenceDocument rather than SubOccurrences, so Activate
        ' is set on the occurrences of each subdocument.
        For Each PartOcc In Assy.Occurrences
            If PartOcc.Subassembly = True Then
                Call SEPartActivSubOcc(PartOcc.OccurrenceDocument, Activ, ActivTrue)
            Else
                If InStr(PartOcc.PartFileName.ToLower, tbStdPartFolderName.Text.ToLower) > 0 Then
                    If Activ Then
                        PartOcc.Activate = ActivTrue
                    End If
                End If
            End If
        Next
        Exit Function

ErrorMessage:
        MsgBox("Unbehandelter Fehler: " + Err.Description)
        On Error Resume Next
    End Function

    Private Sub bSelect_Click(sender As Object, e As EventArgs) Handles bSelect.Click
        If StartDo() = False Then Exit Sub

        ' When checked, the current selection is kept and matches are added to it.
        If cbAddToSelection.Checked Then

        Else
            MySE.ActiveSelectSet.RemoveAll()
        End If

        ' Uses the same filter text as the hide and show walks.
        Call SEPartSelect(MySE.ActiveDocument, tbStdPartFolderName.Text)
        EndDo()
    End Sub
    Private Sub bShowRealyAll_Click(sender As Object, e As EventArgs) Handles bShowRealyAll.Click
        If StartDo() = False Then Exit Sub
        MySE.StartCommand(33071)
        EndDo()
    End Sub
    Private Sub bHideRealyAll_Click(sender As Object, e As EventArgs) Handles bHideRealyAll.Click
        If StartDo() = False Then Exit Sub
        MySE.StartCommand(33072)
        EndDo()
    End Sub
    ''' <summary>
    ''' Returns False only when an exception reaches its own Catch. Finally always resumes the
    ''' display and starts the part select command, even when a subassembly walk returned False and
    ''' Exit Function was taken.
    ''' </summary>
    Public Function SEPartSelect(Assy As Object, SearchString As String) As Boolean
        Try
            SEPartSelect = True
            MySE.ActiveSelectSet.SuspendDisplay()
            For Each Part In Assy.Occurrences
                If Part.Subassembly = True Then
                    If SEPartSubSelect(Part, SearchString) = False Then Exit Function
                Else
                    If InStr(Part.PartFileName.ToLower, SearchString.ToLower) > 0 Then
                        MySE.ActiveSelectSet.Add(Part)
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox("Unbehandelter Fehler: " + ex.Message)
            SEPartSelect = False
        Finally
            MySE.ActiveSelectSet.ResumeDisplay()
            MySE.StartCommand(SolidEdgeFramework.SolidEdgeCommandConstants.sePartSelectCommand)
        End Try
    End Function
    Public Function SEPartSubSelect(Part As Object, SearchString As String) As Boolean
        Try
            SEPartSubSelect = True
            For Each SubPart In Part.SubOccurrences
                If SubPart.Subassembly = True Then
                    ' Nested subassemblies recurse with the same search string.
                    SEPartSubSelect(SubPart, SearchString)
                Else
                    If InStr(SubPart.SubOccurrenceFileName.ToLower, SearchString.ToLower) > 0 Then
                        ' Sub-occurrences are added through their Reference property, whereas
                        ' top-level occurrences are added directly.
                        MySE.ActiveSelectSet.Add(SubPart.Reference)
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox("Unbehandelter Fehler: " + ex.Message)
            SEPartSubSelect = False
        End Try
    End Function
    Private Sub Form1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.Opacity = 1
    End Sub
    Private Sub Form1_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        Try
            ' The window goes to 70% opacity while another window has focus, and back to full when
            ' activated.
            Me.Opacity = 0.7
        Catch ex As Exception
        End Try
    End Sub
    Sub EndDo()
        ' Errors are ignored, so closing still ends when no document is open or Solid Edge has exited.
        On Error Resume Next
        ' Errors are ignored here, so this undoes StartDo: the pathfinder is resumed for
        ' assemblies, then screen updating and interactivity are restored.
        If MySE.ActiveDocument.Type = SolidEdgeConst.DocumentTypeConstants.igAssemblyDocument Then
            MySE.ActiveDocument.UpdatePathfinder(SolidEdgeAssembly.AssemblyPathfinderUpdateConstants.seResume)
        End If
        MySE.Application.ScreenUpdating = True
        MySE.Interactive = True
    End Sub

End Class
