''' <summary>
''' Feeds small map texts through WorkManager and checks its rebuilt text, its log and its counters,
''' one behaviour per test. Each run goes through the Run helper, which builds WorkParams from the
''' four flags and calls ParseText. Most tests pass fixOffset as True, so every expected location is
''' shifted by -32 on each axis. The last two tests call Point3D.Repair and Actor.FindXYZ directly.
''' </summary>
Public Class WorkManagerTests

    ' Runs WorkManager as MainForm's DoWork does, with the flags in MainForm's check box order.
    Private Shared Function Run(ByVal text As String, ByVal fixOffGrid As Boolean, ByVal fixOffset As Boolean, _
                                ByVal findNonTransformed As Boolean, ByVal skipMetadata As Boolean) As WorkManager
        Dim manager As New WorkManager(New WorkParams(text, fixOffGrid, fixOffset, findNonTransformed, skipMetadata))
        ' The tests read ProcessedActors, ResultString and the counters only after ParseText has
        ' run.
        manager.ParseText()
        Return manager
    End Function

    <Fact>
    Sub RemoveDuplicatesKeepsOneActorPerName()
        Dim manager = Run("Begin Map
Begin Actor Class=Light Name=Light0
    bHidden=True
End Actor
Begin Actor Class=Light Name=Light0
    bHidden=False
End Actor
Begin Actor Class=Brush Name=Brush0
    CsgOper=CSG_Add
End Actor
Begin Actor Class=Brush Name=Brush0
    Begin PolyList
    End PolyList
End Actor
End Map", False, True, False, False)
        Dim output = manager.ProcessedActors

        Assert.Contains("Light0 is a duplicate actor.", manager.ResultString)
        Assert.Contains("Brush0 is a duplicate actor.", manager.ResultString)
        ' For the lights, the first copy survives.
        Assert.Contains("bHidden=True", output)
        Assert.DoesNotContain("bHidden=False", output)
        ' For the brushes, the copy with the PolyList survives and the one with CsgOper goes.
        Assert.Contains("Begin PolyList", output)
        Assert.DoesNotContain("CsgOper", output)
        ' Four actors were read, and the two duplicates count as corrupt.
        Assert.Equal(4, manager.ProcessedEntries)
        Assert.Equal(2, manager.CorruptEntries)
        Assert.StartsWith("Begin Map" & Environment.NewLine, output)
        Assert.EndsWith("End Actor" & Environment.NewLine & "End Map" & Environment.NewLine, output)
        ' Splitting on the header gives one more piece than it has matches, so this shows the map
        ' header is written only once.
        Assert.Equal(1, output.Split({"Begin Map"}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Sub FixOffsetShiftsLocationsAndGivesMissingOnes()
        Dim output = Run("Begin Map
Begin Actor Class=Light Name=Light0
Location=(X=96.000000,Y=64.000000,Z=32.500000)
End Actor
Begin Actor Class=PlayerStart Name=PlayerStart0
End Actor
End Map", False, True, False, False).ProcessedActors

        ' 96, 64 and 32.5 each lose 32, giving 64, 32 and 0.5.
        Assert.Contains("    Location=(X=64.000000,Y=32.000000,Z=0.500000)" & Environment.NewLine & "End Actor", output)
        ' PlayerStart0 had no Location, so it gets the origin shifted by -32.
        Assert.Contains("    Location=(X=-32.000000,Y=-32.000000,Z=-32.000000)" & Environment.NewLine & "End Actor", output)
    End Sub

    <Fact>
    Sub AlignOffGridSnapsBrushesOnly()
        Dim manager = Run("Begin Map
Begin Actor Class=Brush Name=Brush0
    Location=(X=96.050000,Y=64.000000,Z=32.000000)
    PrePivot=(X=16.990000,Y=0.000000,Z=0.000000)
    Begin PolyList
        Begin Polygon
            Origin   +00016.000000,+00016.000000,-00016.020000
            Normal   +00000.099504,+00000.000000,+00000.995037
            Pan      U=0 V=0
        End Polygon
    End PolyList
End Actor
Begin Actor Class=Mover Name=Mover0
    Location=(X=96.050000,Y=64.000000,Z=32.000000)
End Actor
End Map", True, True, False, False)
        Dim output = manager.ProcessedActors
        Dim log = manager.ResultString

        ' X snaps from 96.05 to 96 before the shift, giving 64.
        Assert.Contains("Location=(X=64.000000,Y=32.000000,Z=0.000000)", output)
        Assert.Contains("Brush0 was off-grid. It had location coordinates", log)
        ' PrePivot is snapped but not shifted by the offset.
        Assert.Contains("PrePivot=(X=17.000000,Y=0.000000,Z=0.000000)", output)
        Assert.Contains("Brush0 was off-grid. It had PrePivot coordinates", log)
        ' -16.02 snaps to -16, and the padded number format is kept.
        Assert.Contains("            Origin   +00016.000000,+00016.000000,-00016.000000" & Environment.NewLine, output)
        Assert.Contains("Brush0 was off-grid. It had Polygon:Origin coordinates", log)
        ' A sloped face's normal is a direction, not a point, and stays as it was.
        Assert.Contains("            Normal   +00000.099504,+00000.000000,+00000.995037" & Environment.NewLine, output)
        Assert.DoesNotContain("Polygon:Normal", log)
        Assert.Contains("            Pan      U=0 V=0" & Environment.NewLine & "        End Polygon" & Environment.NewLine, output)
        ' Mover0's X of 96.05 is only shifted, to 64.05, and the log never names it.
        Assert.Contains("Location=(X=64.050000,Y=32.000000,Z=0.000000)", output)
        Assert.DoesNotContain("Mover0", log)
        ' Brush0 counts once, although three of its coordinate sets were repaired.
        Assert.Equal(1, manager.CorruptEntries)
    End Sub

    <Fact>
    Sub NonTransformedBrushIsLoggedAndKept()
        Dim manager = Run("Begin Map
Begin Actor Class=Brush Name=Brush0
    PostScale=(Scale=(X=2.000000,Y=1.000000,Z=1.000000),SheerAxis=SHEER_ZX)
End Actor
Begin Actor Class=Brush Name=Brush1
    PostScale=(SheerAxis=SHEER_ZX)
End Actor
End Map", False, True, True, False)

        ' Brush0's PostScale holds a Scale of X=2, so it is logged.
        Assert.Contains("Brush0 is not transformed permanently!", manager.ResultString)
        ' Brush1's PostScale has no Scale, so it is not logged.
        Assert.DoesNotContain("Brush1", manager.ResultString)
        ' The PostScale line is still written, only reindented.
        Assert.Contains("    PostScale=(Scale=(X=2.000000,Y=1.000000,Z=1.000000),SheerAxis=SHEER_ZX)" & Environment.NewLine, manager.ProcessedActors)
    End Sub

    <Fact>
    Sub SkipMetadataDropsOnlyMetadataLines()
        Dim output = Run("Begin Map
Begin Actor Class=Light Name=Light0
    Region=(Zone=ZoneInfo0,iLeaf=5,ZoneNumber=1)
    HeadRegion=(Zone=ZoneInfo0)
    FootRegion=(Zone=ZoneInfo0)
    LastRenderTime=12.5
    DistanceFromPlayer=300
    bDynamicLight=True
    myMarker=Marker0
    Tag=Lamp
End Actor
End Map", False, True, False, True).ProcessedActors

        ' All metadata lines go, and Tag stays. Because fixOffset is on, the missing Location is
        ' added at -32 on each axis.
        Assert.Equal("Begin Map" & Environment.NewLine & "Begin Actor Class=Light Name=Light0" & Environment.NewLine & "    Tag=Lamp" & Environment.NewLine & _
                     "    Location=(X=-32.000000,Y=-32.000000,Z=-32.000000)" & Environment.NewLine & "End Actor" & Environment.NewLine & "End Map" & Environment.NewLine, output)
    End Sub

    <Fact>
    Sub BrushPropertyOnGenericActorStopsTheRun()
        Dim ex = Assert.Throws(Of Exception)(Sub() Run("Begin Map
Begin Actor Class=Light Name=Light0
    Begin PolyList
    End PolyList
End Actor
End Map", False, True, False, False))

        ' The message holds the actor's header line, newline included.
        Assert.Equal("Begin Actor Class=Light Name=Light0" & Environment.NewLine, ex.Message)
    End Sub

    <Fact>
    Sub RepairSnapsNearWholeAxesWithItsOwnBounds()
        ' X rounds a fraction under 0.1, Y and Z only under 0.01; any axis rounds above 0.9.
        Dim point As New Point3D(1.05, 1.05, -2.05)
        ' X: 1.05 has a fraction of 0.05, under 0.1, so it becomes 1. Y: 0.05 is not under 0.01,
        ' so it stays. Z: -2.05 becomes -2.
        point.Repair()

        Assert.Equal(New Point3D(1.0, 1.05, -2.0), point)
    End Sub

    <Fact>
    Sub FindXYZLeavesAMissingAxisAtZero()
        ' Y is absent from the text, so it stays 0.
        Assert.Equal(New Point3D(16.0, 0.0, -8.5), Actor.FindXYZ("Location=(X=16.000000,Z=-8.500000)"))
    End Sub
End Class
