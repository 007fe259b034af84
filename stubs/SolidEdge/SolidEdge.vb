' Stand-in for Solid Edge, a CAD system that is not rebuilt here: a plain replacement with only what
' src/Form1.vb uses, so that the program runs without it. The running Solid Edge is the one named
' by the environment variable SE_ACTIVE_DOCUMENT: the path of its open assembly, a text file with
' one occurrence a line (its file name); two more spaces of indentation put a line inside the
' subassembly (a name ending in .asm) above it. A path ending in .par opens a part instead.
' Whenever the screen would be redrawn, the assembly is written to standard output, one line an
' occurrence.

''' <summary>Stands in for Visual Basic's GetObject, which always throws under Mono when the path is
''' left out; Visual Basic finds this module before Microsoft.VisualBasic.</summary>
Public Module RunningSolidEdge
    Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
        Dim documentPath As String = Environment.GetEnvironmentVariable("SE_ACTIVE_DOCUMENT")
        If String.IsNullOrEmpty(documentPath) OrElse Not String.Equals([Class], "SolidEdge.Application", StringComparison.OrdinalIgnoreCase) Then
            Throw New Exception("Cannot create ActiveX component.")
        End If
        Return New SolidEdgeFramework.Application(documentPath)
    End Function
End Module

Namespace SolidEdgeConst
    Public Enum DocumentTypeConstants
        igAssemblyDocument
        igPartDocument
    End Enum
End Namespace

Namespace SolidEdgeFramework
    Public Enum SolidEdgeCommandConstants
        sePartSelectCommand
    End Enum

    Public Class Application
        Private ReadOnly document As SolidEdgeAssembly.AssemblyDocument
        Private ReadOnly part As SolidEdgePart.PartDocument
        Private updating As Boolean = True

        Public Sub New(documentPath As String)
            If documentPath.EndsWith(".par", StringComparison.OrdinalIgnoreCase) Then
                part = New SolidEdgePart.PartDocument With {.SelectSet = New SelectSet(Me, Nothing)}
                Return
            End If
            Dim opened As New SolidEdgeAssembly.AssemblyDocument()
            Dim parents As New List(Of SolidEdgeAssembly.AssemblyDocument) From {opened}
            Try
                For Each line As String In IO.File.ReadAllLines(documentPath)
                    If line.Trim() = "" Then Continue For
                    Dim depth As Integer = Math.Min((line.Length - line.TrimStart().Length) \ 2, parents.Count - 1)
                    Dim occurrence As New SolidEdgeAssembly.Occurrence(line.Trim())
                    parents(depth).Occurrences.Add(occurrence)
                    parents.RemoveRange(depth + 1, parents.Count - depth - 1)
                    If occurrence.Subassembly Then parents.Add(occurrence.OccurrenceDocument)
                Next
            Catch ex As IO.IOException
                Return ' No document is open.
            End Try
            opened.SelectSet = New SelectSet(Me, opened)
            document = opened
        End Sub

        ''' <summary>The open assembly or part.</summary>
        Public ReadOnly Property ActiveDocument As Object
            Get
                If part IsNot Nothing Then Return part
                If document Is Nothing Then Throw New InvalidOperationException("No document is open.")
                Return document
            End Get
        End Property

        Public ReadOnly Property ActiveSelectSet As SelectSet
            Get
                Return ActiveDocument.SelectSet
            End Get
        End Property

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public Property Interactive As Boolean = True

        Public Property ScreenUpdating As Boolean
            Get
                Return updating
            End Get
            Set(value As Boolean)
                updating = value
                If value Then Draw()
            End Set
        End Property

        ''' <summary>33071 shows every occurrence at every level, 33072 hides every one; other
        ''' commands, such as sePartSelectCommand, change nothing here.</summary>
        Public Sub StartCommand(command As SolidEdgeCommandConstants)
            If command = 33071 OrElse command = 33072 Then SetVisible(ActiveDocument.Occurrences, command = 33071)
        End Sub

        Private Sub SetVisible(occurrences As List(Of SolidEdgeAssembly.Occurrence), visible As Boolean)
            For Each occurrence As SolidEdgeAssembly.Occurrence In occurrences
                occurrence.Visible = visible
                SetVisible(occurrence.SubOccurrences, visible)
            Next
        End Sub

        ''' <summary>The screen: the open assembly, if any, one line an occurrence.</summary>
        Friend Sub Draw()
            Console.WriteLine("Solid Edge:")
            If document IsNot Nothing Then Draw(document.Occurrences, "  ")
            Console.Out.Flush()
        End Sub

        Private Sub Draw(occurrences As List(Of SolidEdgeAssembly.Occurrence), indent As String)
            For Each occurrence As SolidEdgeAssembly.Occurrence In occurrences
                Console.WriteLine(indent & occurrence.PartFileName & ": " & If(occurrence.Visible, "visible", "hidden") &
                                  If(document.SelectSet.Items.Contains(occurrence), ", selected", ", not selected") &
                                  If(occurrence.Subassembly, "", If(occurrence.Activate, ", active", ", inactive")))
                Draw(occurrence.SubOccurrences, indent & "  ")
            Next
        End Sub
    End Class

    ''' <summary>The selected occurrences, counted from 1.</summary>
    Public Class SelectSet
        Friend ReadOnly Items As New List(Of Object)
        Private ReadOnly application As Application
        Private ReadOnly document As SolidEdgeAssembly.AssemblyDocument

        Friend Sub New(application As Application, document As SolidEdgeAssembly.AssemblyDocument)
            Me.application = application
            Me.document = document
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Object
            Get
                Return Items(index - 1)
            End Get
        End Property

        Public Sub Add(selected As Object)
            If Not Items.Contains(selected) Then Items.Add(selected)
        End Sub

        Public Sub Remove(selected As Object)
            Items.Remove(selected)
        End Sub

        Public Sub RemoveAll()
            Items.Clear()
        End Sub

        ''' <summary>Selects every occurrence of the document.</summary>
        Public Sub AddAll()
            For Each occurrence As SolidEdgeAssembly.Occurrence In document.Occurrences
                Add(occurrence)
            Next
        End Sub

        Public Sub SuspendDisplay()
            ' Nothing to hold back: the stand-in draws only when the display is resumed or screen
            ' updating comes back on.
        End Sub

        Public Sub ResumeDisplay()
            If application.ScreenUpdating Then application.Draw()
        End Sub
    End Class
End Namespace

Namespace SolidEdgeAssembly
    Public Enum AssemblyPathfinderUpdateConstants
        seResume = 4
    End Enum

    Public Class AssemblyDocument
        Public ReadOnly Property Occurrences As New List(Of Occurrence)
        Public Property SelectSet As SolidEdgeFramework.SelectSet
        Public ReadOnly Property Type As SolidEdgeConst.DocumentTypeConstants = SolidEdgeConst.DocumentTypeConstants.igAssemblyDocument

        Public Sub UpdatePathfinder(update As AssemblyPathfinderUpdateConstants)
            ' The stand-in has no Pathfinder to suspend or resume.
        End Sub
    End Class

    ''' <summary>One line of the assembly file. It serves as the document's occurrence, as the
    ''' placement's sub-occurrence and as the reference the select set takes for a nested part.</summary>
    Public Class Occurrence
        Public Sub New(fileName As String)
            PartFileName = fileName
            Subassembly = fileName.EndsWith(".asm", StringComparison.OrdinalIgnoreCase)
        End Sub

        Public ReadOnly Property PartFileName As String
        Public ReadOnly Property Subassembly As Boolean
        Public Property Visible As Boolean = True
        Public Property Activate As Boolean = True
        ''' <summary>The subassembly's own document.</summary>
        Public ReadOnly Property OccurrenceDocument As New AssemblyDocument

        Public ReadOnly Property SubOccurrences As List(Of Occurrence)
            Get
                Return OccurrenceDocument.Occurrences
            End Get
        End Property

        Public ReadOnly Property SubOccurrenceFileName As String
            Get
                Return PartFileName
            End Get
        End Property

        Public ReadOnly Property Reference As Occurrence
            Get
                Return Me
            End Get
        End Property
    End Class
End Namespace

Namespace SolidEdgePart
    ''' <summary>An open part: it has no occurrences.</summary>
    Public Class PartDocument
        Public Property SelectSet As SolidEdgeFramework.SelectSet
        Public ReadOnly Property Type As SolidEdgeConst.DocumentTypeConstants = SolidEdgeConst.DocumentTypeConstants.igPartDocument
    End Class
End Namespace
