' Parses a text export of actors line by line, applies the fixes chosen in WorkParams, and
' rebuilds the map text. ParseText is the single entry point. It creates an actor for each Begin
' Actor line through MakeNewActor, drops or rewrites lines according to the flags while appending
' them to that actor's text, files the actor with AddToList at End Actor, and finally calls
' CreateOutputText. The actor dictionary, both counters, the report and the output all accumulate
' in fields, and nothing resets them, so a second ParseText call adds to the results of the first.
Imports System.Text

Public Class WorkManager
    Dim m_ActorList As New Dictionary(Of String, Actor) 'actors go into a dictionary keyed by their names
    Public ReadOnly Property ActorList() As Dictionary(Of String, Actor)
        Get
            Return m_ActorList
        End Get
    End Property

    ''' <summary>
    ''' Counts the filed actors that are marked corrupt, duplicates included.
    ''' </summary>
    Dim m_CorruptEntries As Integer
    Public ReadOnly Property CorruptEntries As Integer
        Get
            Return m_CorruptEntries
        End Get
    End Property
    ''' <summary>
    ''' Counts every End Actor line, duplicates included, so it can exceed ActorList.Count.
    ''' </summary>
    Dim m_ProcessedEntries As Integer
    Public ReadOnly Property ProcessedEntries As Integer
        Get
            Return m_ProcessedEntries
        End Get
    End Property
    ''' <summary>
    ''' Holds the rebuilt map text, which only CreateOutputText writes.
    ''' </summary>
    Private m_sbProcessedEntries As New StringBuilder
    Public ReadOnly Property ProcessedActors As String
        Get
            Return m_sbProcessedEntries.ToString
        End Get
    End Property
    ''' <summary>
    ''' Report of findings and fixes, one line per event.
    ''' </summary>
    Private m_sbResultString As New StringBuilder
    Public ReadOnly Property ResultString As String
        Get
            Return m_sbResultString.ToString
        End Get
    End Property

    Private m_WorkParams As WorkParams
    ''' <summary>
    ''' The options are a structure, so they are copied once here and later changes made by the
    ''' caller are not seen.
    ''' </summary>
    Public Sub New(workParams As WorkParams)
        Me.m_WorkParams = workParams
    End Sub

    ''' <summary>
    ''' Each branch below either drops the line, rewrites currentLine in place, or expands it into
    ''' several lines. The shared tail at the end of the loop then appends whatever currentLine
    ''' holds to the current actor. The metadata and End Actor branches handle the line completely,
    ''' so they read the next line and Continue, which bypasses that tail.
    ''' </summary>
    Sub ParseText()
        Dim currentStringReader As New IO.StringReader(m_WorkParams.ActorText)
        Dim currentLine As String = currentStringReader.ReadLine
        Dim currentActor As Actor = Nothing
        Try
            Do Until currentLine Is Nothing
                ' A Begin Actor line replaces currentActor without filing the previous one; only
                ' an End Actor line adds an actor to the list.
                If currentLine.Trim.StartsWith("Begin Actor") Then
                    'New actor found. Create a new actor object.
                    currentActor = MakeNewActor(currentLine)
                ElseIf m_WorkParams.SkipMetadata And (currentLine.Trim.StartsWith("Region=") Or currentLine.Trim.StartsWith("LastRenderTime=") Or currentLine.Trim.StartsWith("DistanceFromPlayer=") Or currentLine.Trim.StartsWith("HeadRegion=") Or currentLine.Trim.StartsWith("FootRegion=") Or currentLine.Trim.StartsWith("bDynamicLight=") Or currentLine.Trim.StartsWith("myMarker=")) Then
                    'don't process actor metadata lines
                    currentLine = currentStringReader.ReadLine
                    Continue Do
                ElseIf currentLine.Trim.StartsWith("Location=") Then
                    ' The location is shifted and then, for brushes only, snapped. The line is
                    ' always rewritten with six decimals even when nothing changed, so with
                    ' FixOffset set X=100.5 becomes X=68.500000.
                    Dim workingXYZ As Point3D = Actor.FindXYZ(currentLine)

                    If m_WorkParams.FixOffset Then
                        workingXYZ.x = workingXYZ.x - 32.0
                        workingXYZ.y = workingXYZ.y - 32.0
                        workingXYZ.z = workingXYZ.z - 32.0
                    End If

                    ' originalXYZ holds the shifted but unsnapped value, so the off-grid report
                    ' shows coordinates after the offset.
                    Dim originalXYZ As Point3D = workingXYZ
                    ' Recording the location stops the End Actor branch from adding a default one.
                    currentActor.HasLocation = True 'actor HasLocation

                    ' This exact-type test excludes Mover, so a mover's location is never snapped,
                    ' whereas the TypeOf checks below do accept Mover.
                    If m_WorkParams.FixOffGrid And currentActor.GetType = GetType(BspBrush) Then
                        workingXYZ.Repair()
                        ' Structure Equals compares all three fields, so any snapped component
                        ' triggers the report.
                        If Not workingXYZ.Equals(originalXYZ) Then
                            m_sbResultString.AppendLine(currentActor.Name & " was off-grid. It had location coordinates X=" & originalXYZ.x.ToString & ", Y=" & originalXYZ.y.ToString & " and Z=" & originalXYZ.z.ToString & ". This has been fixed.")
                            currentActor.Corrupt = True
                        End If
                    End If

                    ' The en-US F6 format forces a period decimal separator and six decimals
                    ' whatever the machine culture is, and the four-space indent replaces the
                    ' original indentation.
                    currentLine = String.Format("    Location=(X={0},Y={1},Z={2})", workingXYZ.x.ToString("F6", New System.Globalization.CultureInfo("en-US")), workingXYZ.y.ToString("F6", New System.Globalization.CultureInfo("en-US")), workingXYZ.z.ToString("F6", New System.Globalization.CultureInfo("en-US")))
                ElseIf currentLine.Trim.StartsWith("Begin PolyList") Then
                    ' Mover passes this check because it derives from BspBrush.
                    If TypeOf currentActor Is BspBrush Then
                        DirectCast(currentActor, BspBrush).HasPolylist = True
                    Else
                        Throw New BrushPropertyOnGenericActorException("Woah! We have a PolyList on a regular generic actor. Report this to Pelrodex for fixing. " & _
                        Environment.NewLine & " Actor Text is as follows: " & Environment.NewLine & currentActor.Text)
                    End If
                ElseIf currentLine.Trim.StartsWith("Begin Polygon") And m_WorkParams.FixOffGrid Then
                    'read complete polygon and check x,y,z coordinates
                    If TypeOf currentActor Is BspBrush Then
                        ' The whole polygon block is gathered into sbPolygon and then joined back
                        ' into currentLine, so the shared tail appends it as one multi-line chunk
                        ' that ends with a single line break.
                        Dim sbPolygon As New StringBuilder(currentLine & Environment.NewLine)
                        currentLine = currentStringReader.ReadLine
                        ' The closing End Polygon line is appended after the loop without a line
                        ' break, leaving the tail to add one.
                        While Not currentLine.Trim = "End Polygon"
                            ' The instruction is the first word of the trimmed line, for example
                            ' Vertex, Origin or Normal.
                            Dim sPolygonInstruction As String = currentLine.Trim.Substring(0, currentLine.Trim.IndexOf(" "))

                            If sPolygonInstruction = "Pan" Then
                                'we don't permanently correct pans here. This should be deleted by NonTransBsp from within UnrealED.
                                sbPolygon.AppendLine(currentLine)
                                currentLine = currentStringReader.ReadLine
                                Continue While
                            End If

                            ' Every line except Pan is parsed and rewritten, including the Normal
                            ' and TextureU/V lines that are never snapped. For those lines
                            ' workingPolygon still equals the original, so nothing is reported.
                            Dim workingPolygon As Point3D = BspBrush.FindPolygonXYZ(currentLine)
                            Dim originalXYZ As Point3D = workingPolygon
                            ' Normal and TextureU/V are direction vectors, so only points are snapped.
                            If sPolygonInstruction = "Origin" Or sPolygonInstruction = "Vertex" Then workingPolygon.Repair()

                            If Not workingPolygon.Equals(originalXYZ) Then
                                'process a result string
                                m_sbResultString.AppendLine(currentActor.Name & " was off-grid. It had Polygon:" & sPolygonInstruction & " coordinates X=" & _
                                                            originalXYZ.x.ToString & ", Y=" & originalXYZ.y.ToString & " and Z=" & originalXYZ.z.ToString & ". This has been fixed.")
                                currentActor.Corrupt = True
                            End If

                            ' The first + or - is taken as the start of the coordinates, so a line
                            ' must carry a sign on its first component. Everything before that
                            ' sign, including the instruction and its spacing, is kept.
                            Dim currentElement As Integer = currentLine.IndexOfAny(New Char() {"+"c, "-"c})
                            currentLine = currentLine.Substring(0, currentElement) 'cut off x,y,z
                            Dim sign_x As String = "+"
                            Dim sign_y As String = "+"
                            Dim sign_z As String = "+"

                            If workingPolygon.x < 0 Then sign_x = Nothing 'if coordinates are negative, we already have the sign symbol in the number.
                            If workingPolygon.y < 0 Then sign_y = Nothing
                            If workingPolygon.z < 0 Then sign_z = Nothing
                            ' The 00000.000000 format pads each value to five integer digits and
                            ' six decimals, with the sign restored in front. For example, 16
                            ' becomes +00016.000000 and -8 becomes -00008.000000.
                            currentLine &= String.Format("{0}{1},{2}{3},{4}{5}", sign_x, workingPolygon.x.ToString("00000.000000", New System.Globalization.CultureInfo("en-US")), sign_y, workingPolygon.y.ToString("00000.000000", New System.Globalization.CultureInfo("en-US")), sign_z, workingPolygon.z.ToString("00000.000000", New System.Globalization.CultureInfo("en-US")))
                            sbPolygon.AppendLine(currentLine)
                            currentLine = currentStringReader.ReadLine
                        End While
                        sbPolygon.Append(currentLine)
                        currentLine = sbPolygon.ToString
                    End If
                ElseIf currentLine.Trim.StartsWith("PostScale=") And m_WorkParams.FindNonTransformed Then
                    ' Scaling is only reported, and the PostScale line passes to the tail
                    ' unchanged.
                    If TypeOf currentActor Is BspBrush Then
                        'process scaling information
                        If BspBrush.CheckForScaling(currentLine) Then
                            m_sbResultString.AppendLine(currentActor.Name & " is not transformed permanently! This has not been fixed in the output text, so fix it yourself.")
                            currentActor.Corrupt = True
                        End If

                    Else
                        Throw New BrushPropertyOnGenericActorException("Woah! We have scaling on a regular generic actor. Report this to Pelrodex for fixing. " & _
                        Environment.NewLine & " Actor Text is as follows: " & Environment.NewLine & currentActor.Text)
                    End If

                ElseIf currentLine.Trim.StartsWith("PrePivot=") And m_WorkParams.FixOffGrid Then
                    If TypeOf currentActor Is BspBrush Then
                        ' PrePivot is snapped without any offset and then rewritten in the same
                        ' fixed format as Location.
                        Dim PrePivotLoc As Point3D = Actor.FindXYZ(currentLine)
                        Dim OrigLoc As Point3D = PrePivotLoc
                        PrePivotLoc.Repair()

                        If Not PrePivotLoc.Equals(OrigLoc) Then
                            'process a result string for logbox
                            m_sbResultString.AppendLine(currentActor.Name & " was off-grid. It had PrePivot coordinates X=" & OrigLoc.x.ToString & ", Y=" & OrigLoc.y.ToString & " and Z=" & OrigLoc.z.ToString & ". This has been fixed.")
                            currentActor.Corrupt = True
                        End If

                        'write correct Prepivot
                        currentLine = String.Format("    PrePivot=(X={0},Y={1},Z={2})", PrePivotLoc.x.ToString("F6", New System.Globalization.CultureInfo("en-US")), PrePivotLoc.y.ToString("F6", New System.Globalization.CultureInfo("en-US")), PrePivotLoc.z.ToString("F6", New System.Globalization.CultureInfo("en-US")))
                    Else
                        Throw New BrushPropertyOnGenericActorException("Woah! We have PrePivot on a regular generic actor. Report this to Pelrodex for fixing. " & _
                        Environment.NewLine & " Actor Text is as follows: " & Environment.NewLine & currentActor.Text)
                    End If
                ElseIf currentLine.Trim.StartsWith("End Actor") Then
                    ' An actor with no Location line gets one at (-32,-32,-32), which is the
                    ' origin moved by the same offset that the Location branch applies.
                    If Not currentActor.HasLocation And m_WorkParams.FixOffset Then
                        Dim FactoryLocation As Point3D = New Point3D(-32.0, -32.0, -32.0)
                        currentActor.HasLocation = True
                        currentActor.AddText(String.Format("    Location=(X={0},Y={1},Z={2})", FactoryLocation.x.ToString("F6", New System.Globalization.CultureInfo("en-US")), FactoryLocation.y.ToString("F6", New System.Globalization.CultureInfo("en-US")), FactoryLocation.z.ToString("F6", New System.Globalization.CultureInfo("en-US"))) & Environment.NewLine)
                    End If
                    ' The End Actor line goes in without a line break; the AppendLine in
                    ' CreateOutputText supplies it.
                    currentActor.AddText(currentLine)
                    m_ProcessedEntries += 1
                    AddToList(currentActor)
                    currentLine = currentStringReader.ReadLine
                    Continue Do
                End If
                ' Map header and footer lines are dropped here because CreateOutputText writes its
                ' own pair.
                If Not currentLine.StartsWith("Begin Map") And Not currentLine.StartsWith("End Map") Then
                    currentActor.AddText(currentLine & Environment.NewLine)
                End If
                currentLine = currentStringReader.ReadLine
            Loop
        Catch ex As Exception 'usually triggered by encountering non-BSP objects while correcting offground/offgrid
            ' The new exception's message is the text of the actor being parsed, or the original
            ' message before the first actor; the original stays as the inner exception.
            Throw New Exception(If(currentActor Is Nothing, ex.Message, currentActor.Text), ex)
        Finally
            currentStringReader.Close()
        End Try

        'all text has been parsed. Now we bring it into the correct format.
        CreateOutputText()
    End Sub

    ''' <summary>
    ''' The class is the text after Class= up to the next space, and the name is the rest of the
    ''' line after Name=. So "Begin Actor Class=Brush Name=Brush12" gives a BspBrush named Brush12.
    ''' Brush maps to BspBrush, the five listed mover and breakable classes map to Mover, and any
    ''' other class maps to a plain Actor.
    ''' </summary>
    Private Function MakeNewActor(ByVal currentLine As String) As Actor
        Dim tempActorClass As String = currentLine.Substring(currentLine.IndexOf("Class=") + 6)
        tempActorClass = tempActorClass.Remove(tempActorClass.IndexOf(" "))
        Dim result As Actor
        If tempActorClass = "Brush" Then
            result = New BspBrush
        ElseIf tempActorClass = "Mover" Or _
            tempActorClass = "DeusExMover" Or _
            tempActorClass = "ElevatorMover" Or _
            tempActorClass = "BreakableWall" Or _
            tempActorClass = "BreakableGlass" Then
            result = New Mover
        Else
            result = New Actor
        End If
        result.Name = currentLine.Substring(currentLine.IndexOf("Name=") + 5)
        Return result
    End Function

    ''' <summary>
    ''' The first actor with a given name is kept. A later actor with the same name is reported and
    ''' marked corrupt, but it is never added. Only when that later actor is a brush or mover
    ''' carrying a PolyList does its text replace the kept actor's text. The kept entry's own flags
    ''' stay as they were.
    ''' </summary>
    Private Sub AddToList(ByRef currentActor As Actor)
        If m_ActorList.ContainsKey(currentActor.Name) Then
            currentActor.Corrupt = True
            m_sbResultString.AppendLine(currentActor.Name & " is a duplicate actor.")
            'add to log box
            If TypeOf currentActor Is BspBrush Then
                If DirectCast(currentActor, BspBrush).HasPolylist = True Then
                    m_ActorList(currentActor.Name).Text = currentActor.Text
                End If
                'generic actors should be surplus to requirements since they don't carry a polylist. Mimic the behaviour of Deus Ex here.
            End If

        Else
            m_ActorList.Add(currentActor.Name, currentActor)
        End If
        ' Each filed actor is counted at most once, whether it was marked corrupt by a fix or by
        ' being a duplicate.
        If currentActor.Corrupt = True Then m_CorruptEntries += 1
    End Sub

    ''' <summary>
    ''' Wraps the text of every kept actor in a single Begin Map and End Map pair. Each actor's text
    ''' ends with its End Actor line, and AppendLine adds the line break after it.
    ''' </summary>
    Private Sub CreateOutputText()
        m_sbProcessedEntries.AppendLine("Begin Map")
        For Each kvActor As KeyValuePair(Of String, Actor) In m_ActorList
            m_sbProcessedEntries.AppendLine(kvActor.Value.Text)
        Next
        m_sbProcessedEntries.AppendLine("End Map")

    End Sub
End Class
